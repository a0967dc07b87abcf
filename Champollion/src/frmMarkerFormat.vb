''' <summary>
''' Format d'un repère : son texte, sa police, ses couleurs, son cadre et l'épaisseur du trait, vus
''' dans un aperçu. SetMarker donne le repère ; FormatApply rend le repère modifié à frmMain.
''' </summary>
Public Class frmMarkerFormat

    Public Event FormatApply(marker As markerItem)

    ''' <summary>A copy of the marker given: the caller's own is changed only through FormatApply.</summary>
    Private marker As New markerItem("Exemple de texte")
    Private markerLoading As Boolean = False

    Public Sub SetMarker(thisMarker As markerItem)
        marker = thisMarker.clone
        markerLoading = True
        txtMarkerText.Text = marker.text
        ' A polygon (shape 4) keeps its shape: it has no frame to choose.
        cmbShape.Enabled = marker.shape < 4
        If cmbShape.Enabled Then cmbShape.SelectedIndex = marker.shape
        numLineWidth.Value = Math.Min(numLineWidth.Maximum, Math.Max(0, marker.lineWidth))
        markerLoading = False
        pnlPreview.Invalidate()
    End Sub

    Private Sub txtMarkerText_TextChanged(sender As Object, e As EventArgs) Handles txtMarkerText.TextChanged
        If markerLoading Then Exit Sub
        marker.text = txtMarkerText.Text
        pnlPreview.Invalidate()
    End Sub

    Private Sub cmbShape_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbShape.SelectedIndexChanged
        If markerLoading Or cmbShape.SelectedIndex < 0 Then Exit Sub
        marker.shape = cmbShape.SelectedIndex
        pnlPreview.Invalidate()
    End Sub

    Private Sub numLineWidth_ValueChanged(sender As Object, e As EventArgs) Handles numLineWidth.ValueChanged
        If markerLoading Then Exit Sub
        marker.lineWidth = CInt(numLineWidth.Value)
        pnlPreview.Invalidate()
    End Sub

    Private Sub btnFont_Click(sender As Object, e As EventArgs) Handles btnFont.Click
        dlgFont.Font = marker.font
        If dlgFont.ShowDialog = DialogResult.OK Then
            marker.font = dlgFont.Font
            pnlPreview.Invalidate()
        End If
    End Sub

    Private Sub ColorButton_Click(sender As Object, e As EventArgs) Handles btnFontColor.Click, btnBackColor.Click, btnLineColor.Click
        dlgColor.Color = If(sender Is btnFontColor, marker.fontColor, If(sender Is btnBackColor, marker.backColor, marker.lineColor))
        If dlgColor.ShowDialog <> DialogResult.OK Then Exit Sub
        If sender Is btnFontColor Then
            marker.fontColor = dlgColor.Color
        ElseIf sender Is btnBackColor Then
            marker.backColor = dlgColor.Color
        Else
            marker.lineColor = dlgColor.Color
        End If
        pnlPreview.Invalidate()
    End Sub

    Private Sub pnlPreview_Paint(sender As Object, e As PaintEventArgs) Handles pnlPreview.Paint
        ' Drawn at real size near the top left corner of the preview, wherever it lies on its media.
        marker.Render(e.Graphics, 1, New Point(8 - marker.location.X - marker.offset.X, 8 - marker.location.Y - marker.offset.Y))
    End Sub

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        RaiseEvent FormatApply(marker.clone)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Hide()
    End Sub

    Private Sub frmMarkerFormat_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then SetLanguage()
    End Sub

    Private Sub SetLanguage()
        Text = apiMessages_1047 ' Format du repère
        lblMarkerText.Text = apiMessages_927
        btnFont.Text = apiMessages_257
        btnFontColor.Text = apiMessages_557
        btnBackColor.Text = apiMessages_518
        btnLineColor.Text = apiMessages_519
        lblShape.Text = apiMessages_1033
        lblLineWidth.Text = apiMessages_1113
        btnApply.Text = apiMessages_1028
        btnClose.Text = apiMessages_2113
    End Sub

End Class
