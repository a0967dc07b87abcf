Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Graphic pick"
    ' The pick window (graphPick) asks for a zone (StartSelection): the user draws it on pnlMain
    ' through gSelector (pnlMain_MouseHovered), then Memorize hands the zone over as an extract.

    Private Sub btnGraphicPeek_All_Click(sender As Object, e As EventArgs) Handles btnGraphicPeek_All.Click
        graphPick.ColorSet()
        graphPick.Show()
        graphPick.BringToFront()
    End Sub
    Private Sub btnGraphicPeek_Essential_Click(sender As Object, e As EventArgs) Handles btnGraphicPeek_Essential.Click
        btnGraphicPeek_All_Click(sender, e)
    End Sub
    Private Sub mnuGraphicPeek_Click(sender As Object, e As EventArgs) Handles mnuGraphicPeek.Click
        btnGraphicPeek_All_Click(sender, e)
    End Sub

    ''' <summary>
    ''' A new zone: while gSelector exists every pointer event of pnlMain draws it, and the image
    ''' does not scroll.
    ''' </summary>
    Private Sub graphPick_StartSelection() Handles graphPick.StartSelection
        gSelector = New graphicSelector
        graphPick.btnGraphMemorize.Enabled = False
        pnlMain.scrollEnabled = False
        pnlMain.Cursor = Cursors.Cross
        pnlMain.Refresh()
    End Sub

    ''' <summary>
    ''' The zone drawn becomes the window's extract. A first zone brings a new extract; a zone
    ''' picked again replaces only its image and ink, keeping the fields (SetPolygon, which also
    ''' stamps the pick date).
    ''' </summary>
    Private Sub graphPick_Memorize() Handles graphPick.Memorize
        If IsNothing(gSelector) OrElse gSelector.vertices.Count = 0 Then Exit Sub
        Dim extract As GraphicExtract = GraphicExtractBuild(gSelector.vertices)
        GraphicSelectionEnd()
        If IsNothing(extract.image) Then Exit Sub
        If Not graphPick.HasExtract() Then graphPick.SetExtract(extract)
        graphPick.SetPolygon(extract)
    End Sub

    Private Sub graphPick_frmClosed() Handles graphPick.frmClosed
        If Not IsNothing(gSelector) Then GraphicSelectionEnd()
    End Sub

    Private Sub GraphicSelectionEnd()
        gSelector = Nothing
        pnlMain.scrollEnabled = True
        pnlMain.Cursor = Cursors.Hand
        pnlMain.Refresh()
    End Sub

    ''' <summary>
    ''' The extract of a zone of the image shown: the rectangle around the outline (vertices in
    ''' image pixels), the outline itself, the ink levels of the ink map there (1 boundary, 2 edge,
    ''' 4 inner; none while the map is being computed) and the media it comes from.
    ''' </summary>
    Private Function GraphicExtractBuild(vertices As List(Of Point)) As GraphicExtract
        Dim extract As New GraphicExtract
        Dim imageSize As Point = pnlMain.GetImageSize()
        Dim left As Integer = Math.Max(0, vertices.Min(Function(v) v.X)), top As Integer = Math.Max(0, vertices.Min(Function(v) v.Y))
        Dim right As Integer = Math.Min(imageSize.X - 1, vertices.Max(Function(v) v.X)), bottom As Integer = Math.Min(imageSize.Y - 1, vertices.Max(Function(v) v.Y))
        If right < left Or bottom < top Then Return extract
        Dim zone As New Rectangle(left, top, right - left + 1, bottom - top + 1)

        Using page As Bitmap = pnlMain.GetBitmapClone()
            extract.image = page.Clone(zone, Imaging.PixelFormat.Format24bppRgb)
        End Using
        extract.offset = zone.Location
        extract.clientRectangle = zone
        extract.boundaries = vertices.Select(Function(v) New PointF(v.X, v.Y)).ToList()

        extract.inkSource = New GreyBitmap(zone.Width, zone.Height)
        Dim inkMap As GreyBitmap = Nothing
        If Not IsNothing(inkLocatorProcess) AndAlso Not bgwInkLocator.IsBusy Then inkMap = inkLocatorProcess.inkMap
        If Not IsNothing(inkMap) AndAlso inkMap.width = imageSize.X AndAlso inkMap.height = imageSize.Y Then
            For x As Integer = 0 To zone.Width - 1
                For y As Integer = 0 To zone.Height - 1
                    extract.inkSource(x, y) = inkMap(zone.X + x, zone.Y + y) And 7
                Next
            Next
        End If
        extract.inkWorkSpace = extract.inkSource.clone()

        If Not IsNothing(mediaList) AndAlso mediaIndex >= 0 AndAlso mediaIndex <= UBound(mediaList) Then
            extract.fieldsContent(extract.fieldsAlias.IndexOf("PICKED_FROM")) = mediaList(mediaIndex).filePath
        End If
        Return extract
    End Function
#End Region

#Region "PDF import"
    ''' <summary>
    ''' The PDF chosen in dlgPdfImport opens the import window on its folder, the file queued once
    ''' its images are counted.
    ''' </summary>
    Private Sub btnPDFImport_Click(sender As Object, e As EventArgs) Handles btnPDFImport.Click
        If dlgPdfImport.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        frmPdfImport.Show()
        frmPdfImport.BringToFront()
        frmPdfImport.SelectPdfFile(dlgPdfImport.FileName)
    End Sub
    Private Sub mnuPDFImport_Click(sender As Object, e As EventArgs) Handles mnuPDFImport.Click
        btnPDFImport_Click(sender, e)
    End Sub
    Private Sub btnPDFImport_File_Click(sender As Object, e As EventArgs) Handles btnPDFImport_File.Click
        btnPDFImport_Click(sender, e)
    End Sub
    Private Sub btnPdfImport_Essential_Click(sender As Object, e As EventArgs) Handles btnPdfImport_Essential.Click
        btnPDFImport_Click(sender, e)
    End Sub
    Private Sub btnPdfImport_MediaList_Click(sender As Object, e As EventArgs) Handles btnPdfImport_MediaList.Click
        btnPDFImport_Click(sender, e)
    End Sub
#End Region

End Class
