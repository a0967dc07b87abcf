Imports System.Drawing.Printing

''' <summary>
''' Aperçu avant impression de frmMain (frmMain.InkMap.vb, mnuPrintPreview_Click) : SetPrintDocument donne
''' le document et ses options d'impression, GetFlags rend les options que l'utilisateur a gardées.
''' </summary>
Public Class frmPrintPreviewExt

    Private printFlags As Integer = 0

    ''' <summary>Option bit of each option button; a bit of the flags that no button shows is handed back as given.</summary>
    Private Function OptionButtons() As Dictionary(Of ToolStripButton, Integer)
        Return New Dictionary(Of ToolStripButton, Integer) From {
            {btnPrintDescription, 1}, {btnCenterImage, 2}, {btnNoEnlarge, 4}, {btnPrintMarkers, 8},
            {btnPrintTranscription, 32}, {btnNumberLines, 64}}
    End Function

    ''' <summary>
    ''' Previews document. flags are the print options that apply to it (frmMain gives 30 for the
    ''' media, 233 for the transcription): each shows as a button, checked.
    ''' </summary>
    Public Sub SetPrintDocument(document As PrintDocument, flags As Integer)
        printFlags = flags
        For Each optionButton In OptionButtons()
            Dim offered As Boolean = (flags And optionButton.Value) <> 0
            optionButton.Key.Visible = offered
            optionButton.Key.Checked = offered
        Next
        ppcPreview.StartPage = 0
        ppcPreview.Document = document
        PageLabelUpdate()
    End Sub

    ''' <summary>The flags given to SetPrintDocument, less the options the user unchecked.</summary>
    Public Function GetFlags() As Integer
        Dim flags As Integer = printFlags
        For Each optionButton In OptionButtons()
            If Not optionButton.Key.Checked Then flags = flags And Not optionButton.Value
        Next
        Return flags
    End Function

    Private Sub OptionButton_Click(sender As Object, e As EventArgs) Handles btnPrintDescription.Click, btnCenterImage.Click, btnNoEnlarge.Click, btnPrintMarkers.Click, btnPrintTranscription.Click, btnNumberLines.Click
        ' The document reads the options again while it draws its pages.
        ppcPreview.InvalidatePreview()
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        If IsNothing(ppcPreview.Document) Then Exit Sub
        ' The preview leaves its own controller on the document (Mono), which only makes images
        ppcPreview.Document.PrintController = New StandardPrintController
        ppcPreview.Document.Print()
    End Sub

    Private Sub PagesLayout_Click(sender As Object, e As EventArgs) Handles btnOnePage.Click, btnTwoPagesH.Click, btnTwoPagesV.Click, btnFourPages.Click
        ppcPreview.Columns = If(sender Is btnTwoPagesH Or sender Is btnFourPages, 2, 1)
        ppcPreview.Rows = If(sender Is btnTwoPagesV Or sender Is btnFourPages, 2, 1)
    End Sub

    Private Sub btnPreviousPage_Click(sender As Object, e As EventArgs) Handles btnPreviousPage.Click
        If ppcPreview.StartPage > 0 Then ppcPreview.StartPage -= 1
        PageLabelUpdate()
    End Sub

    Private Sub btnNextPage_Click(sender As Object, e As EventArgs) Handles btnNextPage.Click
        ppcPreview.StartPage += 1
        PageLabelUpdate()
    End Sub

    Private Sub PageLabelUpdate()
        lblPage.Text = apiMessages_1207 & " " & (ppcPreview.StartPage + 1)
    End Sub

    Private Sub frmPrintPreviewExt_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then SetLanguage()
    End Sub

    Private Sub SetLanguage()
        Text = apiMessages_256 ' Aperçu avant impression
        btnPrint.Text = apiMessages_552 ' Imprimer
        btnOnePage.Text = apiMessages_1193
        btnPreviousPage.Text = apiMessages_1194
        btnNextPage.Text = apiMessages_1196
        btnTwoPagesH.Text = apiMessages_1198
        btnTwoPagesV.Text = apiMessages_1199
        btnFourPages.Text = apiMessages_1200
        btnCenterImage.Text = apiMessages_1201
        btnNoEnlarge.Text = apiMessages_1202
        btnPrintMarkers.Text = apiMessages_1203
        btnPrintDescription.Text = apiMessages_1204
        btnPrintTranscription.Text = apiMessages_1205
        btnNumberLines.Text = apiMessages_1206
        PageLabelUpdate()
    End Sub

End Class
