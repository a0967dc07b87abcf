' Turns the image-settings panel's user actions into events and direct calls on the shared image
' process. Every interactive handler first checks passiveMode and does nothing while it is set;
' the histogram mouse-move, wheel and timer handlers skip that check. Geometry buttons and
' histogram check boxes raise events carrying command constants for the owner to act on. The
' contrast panel edits the user curve in localImgProcess, rebuilds the law with BuildContrastLaw
' and redraws through frmMain before raising settingsAreModified, unless noEvent is set. Track-bar
' wheel turns are debounced by tmrTrackBar, and the histogram panels show per-level counts while
' the left button is held.
Partial Public Class usrImageSettings
    Inherits System.Windows.Forms.UserControl

#Region "Events"
    Public Delegate Sub autoExposureEventHandler()
    ''' <summary>
    ''' Signatures for the events this control raises: cmd carries a command constant, and param
    ''' carries its argument or -1 when there is none.
    ''' </summary>
    Public Delegate Sub contrastCommandEventHandler(cmd As Integer, param As Integer)
    Public Delegate Sub geometryCommandEventHandler(cmd As Integer, param As Integer)
    Public Delegate Sub geometrySettingEventHandler()
    Public Delegate Sub histoCommandEventHandler(cmd As Integer)
    Public Delegate Sub inkMixIsModifiedEventHandler()
    Public Delegate Sub inkParametersEventHandler()
    Public Delegate Sub pickColorEventHandler()
    Public Delegate Sub settingsAreModifiedEventHandler(cmd As Integer, param As Object)
    Public Delegate Sub settingsDefaultEventHandler()
    Public Delegate Sub tabChangedEventHandler(tabNumber As Integer)

#End Region

#Region "Commands"

#End Region

#Region "Private variables"
#End Region

#Region "Controls"
#End Region

#Region "GEOMETRY Transform"

    Private Sub btnGeometryRedo_Click(sender As Object, e As EventArgs) Handles btnGeometryRedo.Click
        If passiveMode Then Exit Sub
        RaiseEvent geometryCommand(GEO_REDO, 0)
    End Sub

    Private Sub btnGeometrySave_Click(sender As Object, e As EventArgs) Handles btnGeometrySave.Click
        If passiveMode Then Exit Sub
        RaiseEvent geometryCommand(GEO_SAVE, 0)
    End Sub

    Private Sub btnGeometrySaveAs_Click(sender As Object, e As EventArgs) Handles btnGeometrySaveAs.Click
        If passiveMode Then Exit Sub
        RaiseEvent geometryCommand(GEO_SAVEAS, 0)
    End Sub

    Private Sub chkKeepHorizontal_CheckedChanged(sender As Object, e As EventArgs) Handles chkKeepHorizontal.CheckedChanged
        If passiveMode Then Exit Sub
        ' CInt of a Boolean gives -1 for True and 0 for False, so the receiver gets -1 when the
        ' box is checked.
        RaiseEvent geometryCommand(GEO_HORIZONTAL, CInt(chkKeepHorizontal.Checked))
    End Sub

    Private Sub chkKeepVertical_CheckedChanged(sender As Object, e As EventArgs) Handles chkKeepVertical.CheckedChanged
        If passiveMode Then Exit Sub
        RaiseEvent geometryCommand(GEO_VERTICAL, CInt(chkKeepVertical.Checked))
    End Sub
#End Region

#Region "Histogram / Measure"
    Private Sub chkPreRed_CheckedChanged(sender As Object, e As EventArgs) Handles chkPreRed.CheckedChanged
        If passiveMode Then Exit Sub
        ' Only the command code is sent, not the box state, so the receiver has to read the check
        ' boxes itself.
        RaiseEvent histoCommand(HST_REDPRE)
    End Sub

    Private Sub chkPreGreen_CheckedChanged(sender As Object, e As EventArgs) Handles chkPreGreen.CheckedChanged
        If passiveMode Then Exit Sub
        RaiseEvent histoCommand(HST_GREENPRE)
    End Sub

    Private Sub chkPreBlue_CheckedChanged(sender As Object, e As EventArgs) Handles chkPreBlue.CheckedChanged
        If passiveMode Then Exit Sub
        RaiseEvent histoCommand(HST_BLUEPRE)
    End Sub

    Private Sub chkPreLog_CheckedChanged(sender As Object, e As EventArgs) Handles chkPreLog.CheckedChanged
        If passiveMode Then Exit Sub
        RaiseEvent histoCommand(HST_LOGPRE)
    End Sub

    Private Sub chkPreGrey_CheckedChanged(sender As Object, e As EventArgs) Handles chkPreGray.CheckedChanged
        If passiveMode Then Exit Sub
        RaiseEvent histoCommand(HST_GRAYPRE)
    End Sub

    Private Sub chkpostRed_CheckedChanged(sender As Object, e As EventArgs) Handles chkPostRed.CheckedChanged
        If passiveMode Then Exit Sub
        RaiseEvent histoCommand(HST_REDPOST)
    End Sub

    Private Sub chkpostGreen_CheckedChanged(sender As Object, e As EventArgs) Handles chkPostGreen.CheckedChanged
        If passiveMode Then Exit Sub
        RaiseEvent histoCommand(HST_GREENPOST)
    End Sub

    Private Sub chkpostBlue_CheckedChanged(sender As Object, e As EventArgs) Handles chkPostBlue.CheckedChanged
        If passiveMode Then Exit Sub
        RaiseEvent histoCommand(HST_BLUEPOST)
    End Sub

    Private Sub chkpostLog_CheckedChanged(sender As Object, e As EventArgs) Handles chkPostLog.CheckedChanged
        If passiveMode Then Exit Sub
        RaiseEvent histoCommand(HST_LOGPOST)
    End Sub

    Private Sub chkpostGrey_CheckedChanged(sender As Object, e As EventArgs) Handles chkPostGray.CheckedChanged
        If passiveMode Then Exit Sub
        RaiseEvent histoCommand(HST_GRAYPOST)
    End Sub
#End Region

#Region "Contrast"
    Private Sub rdContrastSimple_CheckedChanged(sender As Object, e As EventArgs) Handles rdContrastSimple.CheckedChanged
        If passiveMode Then Exit Sub
        ' The Boolean state is passed as the Object param of settingsAreModified.
        RaiseEvent settingsAreModified(CMD_RDCONTRASTSIMPLE, rdContrastSimple.Checked)
    End Sub

    ''' <summary>
    ''' Curve editing works only in step mode. Panel Y is flipped with 255 - e.Y so the curve's
    ''' level 255 is at the top: a click at e.Y = 40 gives level 215. A left click picks the vertex
    ''' under the pointer for dragging, and a right click opens the curve menu.
    ''' </summary>
    Private Sub pnlContrast_MouseDown(sender As Object, e As MouseEventArgs) Handles pnlContrast.MouseDown
        If passiveMode Then Exit Sub
        If rdContrastBySteps.Checked = False Then Exit Sub
        ' The image process is fetched lazily the first time the panel is used.
        If IsNothing(localImgProcess) Then localImgProcess = frmMain.GetImgProcess()
        If e.Button = MouseButtons.Left Then
            ctrSelectedVertex = localImgProcess.usrContrast.GetRectangleAt(e.X, 255 - e.Y)
        End If

        If e.Button = MouseButtons.Right Then
            ' The right-click position is kept in ctrx/ctry so that Add point puts the new vertex
            ' where the menu was opened.
            ctrx = e.X
            ctry = 255 - e.Y
            'select node to be modified
            nodeToBeDeleted = localImgProcess.usrContrast.GetRectangleAt(ctrx, ctry)

            ' Vertices run from index 0 to pointCount, and the two end vertices cannot be deleted,
            ' so Delete is enabled only for interior nodes; a miss below 1 disables it as well.
            If nodeToBeDeleted < 1 Or nodeToBeDeleted = localImgProcess.usrContrast.pointCount Then
                mnuCtrDelPoint.Enabled = False
            Else
                mnuCtrDelPoint.Enabled = True
            End If
            ' New points are refused once the curve already has more than ten.
            If localImgProcess.usrContrast.pointCount > 10 Then
                mnuCtrAddPoint.Enabled = False
            Else
                mnuCtrAddPoint.Enabled = True
            End If

            ' A curve named apiMessages_188, which is the name Reset gives, or one with no name
            ' cannot be quick-saved, so Save is enabled only for a named user curve.
            If localImgProcess.usrContrast.name = apiMessages_188 Or Len(localImgProcess.usrContrast.name) = 0 Then
                mnuCtrSave.Enabled = False
            Else
                mnuCtrSave.Enabled = True
            End If
            mnuContrast.Show(pnlContrast, e.X, e.Y)
        End If
    End Sub

    ''' <summary>
    ''' Drags the vertex chosen on MouseDown while the left button is held, then rebuilds and
    ''' redraws the contrast law on every move.
    ''' </summary>
    Private Sub pnlContrast_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlContrast.MouseMove
        Dim mx As Integer, mouseY As Integer

        If passiveMode Then Exit Sub
        If rdContrastBySteps.Checked = False Then Exit Sub
        If e.Button <> MouseButtons.Left Then Exit Sub
        If IsNothing(localImgProcess) Then localImgProcess = frmMain.GetImgProcess()

        ' Waits, while still pumping UI messages, until the image process has finished its current
        ' contrast work, so the points are not changed while it is being used.
        While localImgProcess.ctrBusy
            My.Application.DoEvents()
        End While

        If ctrSelectedVertex > -1 Then
            ' Y is flipped and clamped to 0..255: e.Y = -10 gives 265, which is clamped to 255.
            mouseY = 255 - e.Y
            If mouseY < 0 Then mouseY = 0
            If mouseY > 255 Then mouseY = 255
            ' modify Y coordinate of vertex
            localImgProcess.usrContrast.points(ctrSelectedVertex).top = mouseY
            ' Only interior vertices can move sideways; the two end vertices move only vertically,
            ' so the curve keeps covering the full input range.
            If ctrSelectedVertex > 0 And ctrSelectedVertex < localImgProcess.usrContrast.pointCount Then
                'also modify X coordinate of vertex
                mx = e.X
                If mx < 0 Then mx = 0
                ' X is capped at 253, the same limit Add point uses, which leaves room for the
                ' last vertex.
                If mx > 253 Then mx = 253
                ' modify X coordinate of vertex
                localImgProcess.usrContrast.points(ctrSelectedVertex).left = mx
                ' PointUpdate returns the vertex's index after the change, which can differ when
                ' the point passes a neighbour; keeping it makes the drag follow the same point.
                ctrSelectedVertex = localImgProcess.usrContrast.PointUpdate(ctrSelectedVertex)
            End If
            BuildContrastLaw(localImgProcess, Convert.ToInt32(extSlContrastSimple.value))
            ' frmMain gets the selected index so its contrast display can match the vertex being
            ' dragged.
            frmMain.ctrSelectedVertex = ctrSelectedVertex
            frmMain.ContrastDisplay(localImgProcess)
            If Not noEvent Then RaiseEvent settingsAreModified(CMD_PNLCONTRASTMOUSEMOVE, -1)
        End If

    End Sub

    Private Sub pnlContrast_MouseUp(sender As Object, e As MouseEventArgs) Handles pnlContrast.MouseUp
        If passiveMode Then Exit Sub
        ' The selection is cleared before the rebuild, so the redraw that follows receives -1 as
        ' the selected vertex.
        ctrSelectedVertex = -1
        If rdContrastBySteps.Checked = True Then
            If e.Button = MouseButtons.Left Then
                BuildContrastLaw(localImgProcess, Convert.ToInt32(extSlContrastSimple.value))
                frmMain.ctrSelectedVertex = ctrSelectedVertex
                frmMain.ContrastDisplay(localImgProcess)
            End If
        End If
    End Sub

    Private Sub mnuCtrAddPoint_Click(sender As Object, e As EventArgs) Handles mnuCtrAddPoint.Click
        If passiveMode Then Exit Sub
        ' The new point takes the position saved on right-click, with X capped like a dragged
        ' vertex.
        If ctrx > 253 Then ctrx = 253
        localImgProcess.usrContrast.PointAdd(ctrx, ctry)
        BuildContrastLaw(localImgProcess, Convert.ToInt32(extSlContrastSimple.value))
        frmMain.ContrastDisplay(localImgProcess)
        If Not noEvent Then RaiseEvent settingsAreModified(CMD_PNLCONTRASTADDPOINT, -1)
    End Sub

    Private Sub mnuCtrDelPoint_Click(sender As Object, e As EventArgs) Handles mnuCtrDelPoint.Click
        If passiveMode Then Exit Sub
        ' nodeToBeDeleted was set on the right-click that opened this menu, and the item is
        ' enabled only for interior nodes.
        localImgProcess.usrContrast.PointDelete(nodeToBeDeleted)
        BuildContrastLaw(localImgProcess, CInt(extSlContrastSimple.value))
        frmMain.ContrastDisplay(localImgProcess)
        If Not noEvent Then RaiseEvent settingsAreModified(CMD_MNUCTRDELPOINT, -1)
    End Sub

    Private Sub mnuCtrReset_Click(sender As Object, e As EventArgs) Handles mnuCtrReset.Click
        If passiveMode Then Exit Sub
        ' The user curve is replaced with a new userContrast named apiMessages_188, so Quick save
        ' stays disabled until another curve is loaded.
        localImgProcess.usrContrast = New userContrast(apiMessages_188)
        BuildContrastLaw(localImgProcess, CInt(extSlContrastSimple.value))
        frmMain.ContrastDisplay(localImgProcess)
        If Not noEvent Then RaiseEvent settingsAreModified(CMD_MNUCTRRESET, -1)
    End Sub

    Private Sub mnuCtrSaveAs_Click(sender As Object, e As EventArgs) Handles mnuCtrSaveAs.Click
        If passiveMode Then Exit Sub
        'We hope to save the actual shape of the curve as a new user curve or as an update
        'of an existing user curve. 
        'if it is can be derived from a standard curve and not modified, this is saved as fact
        'else it becomes "Custom Contrast".
        'In this last case, if any user contrast has been selected before, it is called to provide
        'the name but the curve is not modified
        frmContrastLawList.Mode = SaveLoadMode.SaveAs
        frmContrastLawList.SetCurrentContrastLaw(localImgProcess)
        frmContrastLawList.GetContrastList()
        frmContrastLawList.ShowDialog()
    End Sub

    Private Sub mnuCtrLoad_Click(sender As Object, e As EventArgs) Handles mnuCtrLoad.Click
        If passiveMode Then Exit Sub
        frmContrastLawList.Mode = SaveLoadMode.LoadMode
        ' The list is filled before SetCurrentContrastLaw, whose return value decides whether the
        ' dialog opens.
        frmContrastLawList.GetContrastList()
        'this routine returns 0 when an User Contrast task is available
        If frmContrastLawList.SetCurrentContrastLaw(localImgProcess) = 0 Then
            frmContrastLawList.ShowDialog()
            If frmContrastLawList.DialogResult = DialogResult.OK Then
                ' After a successful load, the single-value slider and the step-shape combo are
                ' taken back from the image process so the controls match the loaded law.
                extSlContrastSimple.value = localImgProcess.contrastSingleValue
                cmbStepsShape.SelectedIndex = localImgProcess.contrastStepMode
                If Not noEvent Then RaiseEvent settingsAreModified(CMD_MNUCTRLOAD, -1)
            End If
        End If
    End Sub

    Private Sub mnuCtrSave_Click(sender As Object, e As EventArgs) Handles mnuCtrSave.Click
        If passiveMode Then Exit Sub
        ' Quick save sets the mode and hands over the current law without showing the dialog.
        frmContrastLawList.GetContrastList()
        frmContrastLawList.Mode = SaveLoadMode.QuickSave
        frmContrastLawList.SetCurrentContrastLaw(localImgProcess)
    End Sub

    Private Sub mnuCtrLawManage_Click(sender As Object, e As EventArgs) Handles mnuCtrLawManage.Click
        If passiveMode Then Exit Sub
        ' The same sequence as Load, but the dialog opens in Manage mode and no values are copied
        ' back afterwards.
        frmContrastLawList.GetContrastList()
        frmContrastLawList.Mode = SaveLoadMode.Manage
        'this routine returns 0 when an User Contrast task is available
        If frmContrastLawList.SetCurrentContrastLaw(localImgProcess) = 0 Then
            frmContrastLawList.ShowDialog()
        End If
    End Sub
#End Region


#Region "Text display on track handling"
    Private Sub lblContrastNeutral_Click(sender As Object, e As EventArgs) Handles lblContrastNeutral.Click
        If passiveMode Then Exit Sub
        ' Clicking the neutral label resets the track bar to 0 and then runs its MouseUp handler,
        ' which applies the value at once, the same way a released drag does.
        trbCombinedContrast.Value = 0
        trbCombinedContrast_MouseUp(sender, e)
    End Sub

    Private Sub lblLightNeutral_Click(sender As Object, e As EventArgs) Handles lblLightNeutral.Click
        If passiveMode Then Exit Sub
        trbLumOffset.Value = 0
        trbLumOffset_MouseUp(sender, e)
    End Sub

    Private Sub lblFilterNeutral_Click(sender As Object, e As EventArgs) Handles lblFilterNeutral.Click
        If passiveMode Then Exit Sub
        trbFilter.Value = 0
        trbFilter_MouseUp(sender, e)
    End Sub
#End Region

#Region "Color Picker Handles"
    ''' <summary>
    ''' The colour dialog starts at the current colour. On OK both the label and its _Ext twin take
    ''' the new colour, then the ink-mix handler is run so the change is applied; Cancel changes
    ''' nothing.
    ''' </summary>
    Private Sub lblPaperColor_Ext_Click(sender As Object, e As EventArgs) Handles lblPaperColor_Ext.Click
        If passiveMode Then Exit Sub
        dlgColorDialog.Color = lblPaperColor.BackColor
        If dlgColorDialog.ShowDialog = DialogResult.OK Then
            lblPaperColor.BackColor = dlgColorDialog.Color
            lblPaperColor_Ext.BackColor = dlgColorDialog.Color
            extSlInkMix_ValueChosen(sender, e)
        End If
    End Sub

    Private Sub lblInkBorder_Ext_Click(sender As Object, e As EventArgs) Handles lblInkBorder_Ext.Click
        If passiveMode Then Exit Sub
        dlgColorDialog.Color = lblInkBorder.BackColor
        If dlgColorDialog.ShowDialog = DialogResult.OK Then
            lblInkBorder.BackColor = dlgColorDialog.Color
            lblInkBorder_Ext.BackColor = dlgColorDialog.Color
            extSlInkMix_ValueChosen(sender, e)
        End If
    End Sub

    Private Sub lblInkEdge_Ext_Click(sender As Object, e As EventArgs) Handles lblInkEdge_Ext.Click
        If passiveMode Then Exit Sub
        dlgColorDialog.Color = lblInkEdge.BackColor
        If dlgColorDialog.ShowDialog = DialogResult.OK Then
            lblInkEdge.BackColor = dlgColorDialog.Color
            lblInkEdge_Ext.BackColor = dlgColorDialog.Color
            extSlInkMix_ValueChosen(sender, e)
        End If
    End Sub

    Private Sub lblInkPlain_Ext_Click(sender As Object, e As EventArgs) Handles lblInkPlain_Ext.Click
        If passiveMode Then Exit Sub
        dlgColorDialog.Color = lblInkPlain.BackColor
        If dlgColorDialog.ShowDialog = DialogResult.OK Then
            lblInkPlain.BackColor = dlgColorDialog.Color
            lblInkPlain_Ext.BackColor = dlgColorDialog.Color
            extSlInkMix_ValueChosen(sender, e)
        End If
    End Sub
#End Region

#Region "Histograms and Measures"
    ''' <summary>
    ''' Shows the values of the pre-processing histogram under the pointer while the left button is
    ''' held, and hides the text box as soon as a move happens without it.
    ''' </summary>
    Private Sub PreHistoInfoHandle(e As MouseEventArgs)
        Dim px As Integer
        If e.Button = MouseButtons.Left Then

            px = e.X
            ' The X position is clamped to the 256 histogram bins, 0..255.
            If px < 0 Then px = 0
            If px > 255 Then px = 255
            Dim vx, vmin, vmax As Integer
            Dim rf(4) As String

            vx = 0
            'searching there is at least one dot in the respective histogramm for one of the 3 colors
            While PreReds(vx) + PreBlues(vx) + PreGreens(vx) = 0
                vx += 1
                If vx = 256 Then Exit While
            End While
            vmin = vx

            ' vmax is found the same way by scanning down from 255 to the last level in use.
            vx = 255
            While PreReds(vx) + PreBlues(vx) + PreGreens(vx) = 0
                vx -= 1
                If vx = -1 Then Exit While
            End While
            vmax = vx

            If chkPreGray.Checked Then
                rf(0) = apiMessages_869 + Str(vmin) + apiMessages_870 + Str(vmax)
                ' The percentage is the bin count divided by frmMain.maxPreHisto: 1500 out of a
                ' maximum of 6000 shows as 25%.
                rf(1) = apiMessages_871 + Str(px) + ": " + Format(PreReds(px), "# ### ##0") + apiMessages_872 + Format(PreReds(px) / frmMain.maxPreHisto, "0%")
                rf(2) = ""
                rf(3) = ""
            Else
                ' In colour mode only the channels that are checked get a line; the others stay
                ' unset.
                rf(0) = apiMessages_874 + Str(px) + apiMessages_875 + Str(vmin) + apiMessages_870 + Str(vmax)
                If chkPreRed.Checked Then
                    rf(1) = apiMessages_876 + Format(PreReds(px), "# ### ##0") + apiMessages_872 + Format(PreReds(px) / frmMain.maxPreHisto, "0%")
                End If
                If chkPreGreen.Checked Then
                    rf(2) = apiMessages_877 + Format(PreGreens(px), "# ### ##0") + apiMessages_872 + Format(PreGreens(px) / frmMain.maxPreHisto, "0%")
                End If
                If chkPreBlue.Checked Then
                    rf(3) = apiMessages_878 + Format(PreBlues(px), "# ### ##0") + apiMessages_872 + Format(PreBlues(px) / frmMain.maxPreHisto, "0%")
                End If
            End If
            txtPreMeasure.Lines = rf
            txtPreMeasure.Visible = True
        Else
            txtPreMeasure.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Does the same as PreHistoInfoHandle for the post-processing histogram, scaled by
    ''' frmMain.maxPostHisto, and adds apiMessages_879 to each count line.
    ''' </summary>
    Private Sub PostHistoInfoHandle(e As MouseEventArgs)
        Dim px As Integer
        If e.Button = MouseButtons.Left Then

            px = e.X
            If px < 0 Then px = 0
            If px > 255 Then px = 255
            Dim vx, vmin, vmax As Integer
            Dim rf(4) As String

            vx = 0
            'searching there is at least one dot in the respective histogramm for one of the 3 colors
            While PostReds(vx) + PostBlues(vx) + PostGreens(vx) = 0
                vx += 1
                If vx = 256 Then Exit While
            End While
            vmin = vx

            vx = 255
            While PostReds(vx) + PostBlues(vx) + PostGreens(vx) = 0
                vx -= 1
                If vx = -1 Then Exit While
            End While
            vmax = vx

            If chkPostGray.Checked Then
                rf(0) = apiMessages_869 + Str(vmin) + apiMessages_870 + Str(vmax)
                rf(1) = apiMessages_871 + Str(px) + ": " + Format(PostReds(px), "# ### ##0") + apiMessages_872 + Format(PostReds(px) / frmMain.maxPostHisto, "0%") + apiMessages_879
                rf(2) = ""
                rf(3) = ""
            Else
                rf(0) = apiMessages_874 + Str(px) + apiMessages_875 + Str(vmin) + apiMessages_870 + Str(vmax)
                If chkPostRed.Checked Then
                    rf(1) = apiMessages_876 + Format(PostReds(px), "# ### ##0") + apiMessages_872 + Format(PostReds(px) / frmMain.maxPostHisto, "0%") + apiMessages_879
                End If
                If chkPostGreen.Checked Then
                    rf(2) = apiMessages_877 + Format(PostGreens(px), "# ### ##0") + apiMessages_872 + Format(PostGreens(px) / frmMain.maxPostHisto, "0%") + apiMessages_879
                End If
                If chkPostBlue.Checked Then
                    rf(3) = apiMessages_878 + Format(PostBlues(px), "# ### ##0") + apiMessages_872 + Format(PostBlues(px) / frmMain.maxPostHisto, "0%") + apiMessages_879
                End If
            End If
            txtPostMeasure.Lines = rf
            txtPostMeasure.Visible = True
        Else
            txtPostMeasure.Visible = False
        End If
    End Sub
    Private Sub pnlHistPost_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlHistPost.MouseMove
        PostHistoInfoHandle(e)
    End Sub

    Private Sub pnlHistPre_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlHistPre.MouseMove
        PreHistoInfoHandle(e)
    End Sub
#End Region

#Region "TrackBar event definitions"
    ''' <summary>
    ''' Records which track bar the pending timer tick should apply.
    ''' </summary>
    Private Enum trbList
        trbCombinedContrast
        trbLumOffset
        trbFilter
    End Enum

    ''' <summary>
    ''' Each wheel step restarts the timer, so the value is applied only once the wheel has been
    ''' still for one timer interval, not once per notch.
    ''' </summary>
    Private Sub trbCombinedContrast_MouseWheel(sender As Object, e As MouseEventArgs) Handles trbCombinedContrast.MouseWheel
        thisTrackBar = trbList.trbCombinedContrast
        tmrTrackBar.Enabled = False
        tmrTrackBar.Enabled = True
    End Sub

    Private Sub trbFilter_MouseWheel(sender As Object, e As MouseEventArgs) Handles trbFilter.MouseWheel
        thisTrackBar = trbList.trbFilter
        tmrTrackBar.Enabled = False
        tmrTrackBar.Enabled = True
    End Sub

    Private Sub trbLumOffset_MouseWheel(sender As Object, e As MouseEventArgs) Handles trbLumOffset.MouseWheel
        thisTrackBar = trbList.trbLumOffset
        tmrTrackBar.Enabled = False
        tmrTrackBar.Enabled = True
    End Sub

    ''' <summary>
    ''' The timer fires once, because it disables itself at once, and applies only the last track
    ''' bar that was turned. The MouseUp handlers are called here with Nothing for sender and e.
    ''' </summary>
    Private Sub tmrTrackBar_Tick(sender As Object, e As EventArgs) Handles tmrTrackBar.Tick
        tmrTrackBar.Enabled = False
        Select Case thisTrackBar
            Case trbList.trbCombinedContrast
                trbCombinedContrast_MouseUp(Nothing, Nothing)
            Case trbList.trbFilter
                trbFilter_MouseUp(Nothing, Nothing)
            Case trbList.trbLumOffset
                trbLumOffset_MouseUp(Nothing, Nothing)
        End Select

    End Sub


#End Region

End Class
