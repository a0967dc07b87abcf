Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    'this is to avoid having a message box hidden BEHIND the main window.  
    'Other dialogs (review window, external editor, etc.) disable the main window to prevent clicks.
    'This is very problematic in a multi-monitor setting.

    ''' <summary>
    ''' Set starting coordinates of rectangle of zoom area.
    ''' </summary>
    Private Sub ZoomAreaTopLeftNormalize(pointX As Integer, pointY As Integer)

        ' Clamps the drag position so the zoom rectangle stays inside the preview. The 4-pixel
        ' slack lets the rectangle overhang each far edge by 4 pixels.
        Dim shpPointY As Integer = startDrag.Y + pointY
        Dim shpPointX As Integer = startDrag.X + pointX

        ' With w > h, X is bounded by the preview width and Y by the preview image height.
        ' Otherwise, X is bounded by the image width and Y by the preview height.
        If w > h Then 'for now: zoom rectangle is reduced on screen
            'STARTING POINT is rectangle's top left
            'Normalize X: 
            If shpPointX < 0 Then shpPointX = 0
            If shpPointX + shpZoomRect.width - 4 > Me.pnlPreview.Width Then
                If shpZoomRect.width < Me.pnlPreview.Width Then
                    ' For example, with a preview 200 wide and a rectangle 50 wide, the largest X
                    ' is 200 - 50 + 4 = 154.
                    shpPointX = Me.pnlPreview.Width - shpZoomRect.width + 4
                Else
                    ' A rectangle at least as wide as the preview is pinned to the left edge.
                    shpPointX = 0
                End If 'width
            End If
            'Normalize Y:
            If shpPointY + shpZoomRect.height - 4 > Me.pnlPreview.BackgroundImage.Height Then
                'page height is outside preview area
                If shpZoomRect.height < Me.pnlPreview.Height - 2 * hMargin Then
                    shpPointY = Me.pnlPreview.BackgroundImage.Height - shpZoomRect.height + 4
                Else
                    shpPointY = 0
                End If 'height
            End If 'preview height
            ' This runs after the height clamp, so a large rectangle can still never start above
            ' the image.
            If shpPointY < 0 Then shpPointY = 0

        Else 'for now: zoom rectangle is reduced on screen
            'STARTING POINT is rectangle's top left

            'Normalize X: 
            If shpPointX < 0 Then shpPointX = 0
            If shpPointX + shpZoomRect.width - 4 > Me.pnlPreview.BackgroundImage.Width Then
                If shpZoomRect.width > Me.pnlPreview.Width - 2 * vMargin Then
                    shpPointX = 0
                Else
                    shpPointX = Me.pnlPreview.BackgroundImage.Width - shpZoomRect.width + 4
                End If
            End If

            'Normalize Y:
            If shpPointY < 0 Then shpPointY = 0
            If shpPointY + Me.shpZoomRect.height - 4 > Me.pnlPreview.Height Then
                If Me.shpZoomRect.height > Me.pnlPreview.Height Then
                    shpPointY = 0
                Else
                    shpPointY = Me.pnlPreview.Height - shpZoomRect.height + 4
                End If 'height
            End If 'preview height
        End If 'width and height

        'set values
        Me.shpZoomRect.left = shpPointX
        Me.shpZoomRect.top = shpPointY
    End Sub

    Private Sub pnlPreview_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlPreview.MouseMove

        Dim newViewArea As Point = New Point


        If e.Button = MouseButtons.Left AndAlso areaDragging Then

            'LEFT BUTTON IS DOWN!

            Me.ZoomAreaTopLeftNormalize(e.X, e.Y)

            ' The rectangle's offset becomes a fraction of the preview image, then is scaled by w
            ' and h. For example, a top of 30 on a 300-high image gives 0.1, and with h = 4000 the
            ' view moves to Y = 400.
            Dim relPercentileY As Single = Me.shpZoomRect.top / Me.pnlPreview.BackgroundImage.Height
            Dim relPercentileX As Single = Me.shpZoomRect.left / Me.pnlPreview.BackgroundImage.Width

            ' The Single result is rounded into the Integer point.
            newViewArea.X = relPercentileX * w
            newViewArea.Y = relPercentileY * h
            Me.pnlMain.SetViewArea(newViewArea)
            ' The comparison view follows the main view only while it is visible.
            If Me.pnlCompare.Visible = True Then
                Me.pnlCompare.SetViewArea(newViewArea)
                Me.pnlCompare.Refresh()
            End If
            Me.shpZoomRect.color = Color.Red
            Me.pnlMain.Refresh()
            ' Lets the views repaint while the mouse is still dragging.
            My.Application.DoEvents()

        End If
        ' Runs on every mouse move, even when no drag is in progress.
        Me.ThumbnailUpdate()

    End Sub


    Private Sub pnlPreview_MouseUp(sender As Object, e As MouseEventArgs) Handles pnlPreview.MouseUp

        Dim newViewArea As New Point  'this is a temporary point
        If e.Button = MouseButtons.Left AndAlso areaDragging Then

            'LEFT BUTTON IS DOWN!

            Me.ZoomAreaTopLeftNormalize(e.X, e.Y)

            Dim relPercentileY As Single = Me.shpZoomRect.top / Me.pnlPreview.BackgroundImage.Height
            Dim relPercentileX As Single = Me.shpZoomRect.left / Me.pnlPreview.BackgroundImage.Width

            newViewArea.X = relPercentileX * w
            newViewArea.Y = relPercentileY * h
            Me.pnlMain.SetViewArea(newViewArea)
            If Me.pnlCompare.Visible = True Then
                Me.pnlCompare.SetViewArea(newViewArea)
            End If
            ' Only a left-button release ends the drag.
            areaDragging = False
            shpZoomRect.color = Color.Red

        End If
        Me.ThumbnailUpdate()

    End Sub

    Private Sub HideAllTopMost()

        Me.topMostHandle.HideAllPush()

    End Sub

    Private Sub RestoreTopMost()

        Me.topMostHandle.RestoreAllPop()

    End Sub


    Private Sub btnRtfExternalEditor_Click(sender As Object, e As EventArgs)

        'Music? Video? Why should they open a transcription file?

        If modMain.appIsLocked Then
            MsgBox(apiMessages_794, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Nothing)
            frmIncidentReport.SetTab(frmIncidentReport.tabList.tabLicence)
            frmIncidentReport.LicenceInitialize(mainLicence_V2015)
            frmIncidentReport.ShowDialog()
            ' The licence is checked again after the dialog, so unlocking it there lets the action
            ' continue.
            If modMain.appIsLocked Then Exit Sub
        End If

        If modMain.rtfFileName <> modMain.noTranscription Then
            If Me.rtfIsDirty Then 'save this file
                Me.RTFSaveFile()
            End If
        Else
            ' With no transcription yet, a file name is derived from the current media file and
            ' saved first, so the editor has a file to open.
            modMain.rtfFileName = modMain.GetPreferedTranscriptionFileName(Me.mediaList(Me.mediaIndex).filePath)
            Me.RTFSaveFile()
        End If
        My.Application.DoEvents()

        modMain.openedTextPath = modMain.rtfFileName
        modMain.currentMetaData = Me.rtfExtTranscript.metaData

        'see frmSelectFiles.btnOpen_Click
        Me.LaunchExternalTextEditor(modMain.rtfFileName)

    End Sub

    Private Sub btnImageExternalEditor_All_Click(sender As Object, e As EventArgs) Handles btnImageExternalEditor_All.Click

        If modMain.appIsLocked Then
            MsgBox(apiMessages_794, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Nothing)
            frmIncidentReport.SetTab(frmIncidentReport.tabList.tabLicence)
            frmIncidentReport.LicenceInitialize(mainLicence_V2015)
            frmIncidentReport.ShowDialog()
            If modMain.appIsLocked Then Exit Sub
        End If

        'This is valid for all sources: PDF page (still picture), media file thumbnail.
        openedImagePath = mediaList(mediaIndex).filePath

        'see frmSelectFiles.btnOpen_Click
        Me.LaunchExternalImageEditor(Me.mediaList(Me.mediaIndex).filePath)

    End Sub

    Private Sub btnImageExternalEditor_mediaFiles_Click(sender As Object, e As EventArgs) Handles btnImageExternalEditor_mediaFiles.Click

        ' Shares the licence check and launch with the general image handler.
        Me.btnImageExternalEditor_All_Click(sender, e)

    End Sub

End Class
