''' <summary>
''' Captures d'écran : la zone de l'écran que couvre frmScreenZone devient une image, montrée dans
''' frmCapturePreview et rendue par ImageCaptured ; frmQNote prend des notes à côté.
''' </summary>
Public Class frmScreenCapture

    Public Event ImageCaptured(capture As Bitmap)

    Public frmCapturePreview As New frmCapturePreview
    Public frmQNote As New frmQNote

    Private captureCount As Integer = 0

    Private Sub btnZone_Click(sender As Object, e As EventArgs) Handles btnZone.Click
        My.Forms.frmScreenZone.Show()
    End Sub

    Private Sub btnCapture_Click(sender As Object, e As EventArgs) Handles btnCapture.Click
        Dim zoneForm As frmScreenZone = My.Forms.frmScreenZone
        Dim zone As Rectangle = zoneForm.RectangleToScreen(zoneForm.ClientRectangle)
        Dim zoneShown As Boolean = zoneForm.Visible
        ' The zone's own window is taken off the screen while the screen is read.
        zoneForm.Hide()
        ' The windows it covered are drawn again before the screen is read.
        Dim redraw As Stopwatch = Stopwatch.StartNew()
        While redraw.ElapsedMilliseconds < 150
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Dim capture As New Bitmap(zone.Width, zone.Height)
        Using g As Graphics = Graphics.FromImage(capture)
            g.CopyFromScreen(zone.Location, Point.Empty, zone.Size)
        End Using
        If zoneShown Then zoneForm.Show()

        captureCount += 1
        lblCaptureCount.Text = If(captureCount = 1, apiMessages_1436, captureCount & apiMessages_1437)
        frmCapturePreview.Show()
        frmCapturePreview.pnlPreview.SetImageFromBitmap(capture)
        RaiseEvent ImageCaptured(capture)
    End Sub

    Private Sub btnQuickNote_Click(sender As Object, e As EventArgs) Handles btnQuickNote.Click
        frmQNote.Show()
    End Sub

    Private Sub frmScreenCapture_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        Text = apiMessages_1443 ' Captures d'écran
        btnZone.Text = apiMessages_1863
        btnCapture.Text = apiMessages_1805
        btnQuickNote.Text = apiMessages_1875
        If captureCount = 0 Then lblCaptureCount.Text = apiMessages_1440
    End Sub

End Class
