Imports System.ComponentModel
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>L'image ouverte telle qu'elle s'imprime, et la même avec ses repères (bgwPrintSetup).</summary>
    Dim printImage As Bitmap
    Dim printMarkedImage As Bitmap

#Region "Impression : boutons et menus"
    ' Les boutons partagés choisissent ce qui s'imprime, leurs menus font le reste
    Private Sub btnPrintDialog_All_Click(sender As Object, e As EventArgs) Handles btnPrintDialog_All.Click
        btnPrintDialog_Click(sender, e)
    End Sub

    Private Sub btnPrintDocument_Settings_Click(sender As Object, e As EventArgs) Handles btnPrintDocument_Settings.Click
        btnPrintDocument_All_Click(sender, e)
    End Sub

    Private Sub btnPrintDocument_mediaFiles_Click(sender As Object, e As EventArgs) Handles btnPrintDocument_mediaFiles.Click
        btnPrintDocument_All_Click(sender, e)
    End Sub

    ' Image : mise en page, aperçu et impression
    Private Sub mnuMediaPageSetup_Click(sender As Object, e As EventArgs) Handles mnuMediaPageSetup.Click
        btnPrintDocument_All_Click(sender, e)
        mnuTranscriptPageSetup_Click(sender, e)
    End Sub

    Private Sub mnuMediaPrintPrint_Click(sender As Object, e As EventArgs) Handles mnuMediaPrintPrint.Click
        btnPrintDocument_All_Click(sender, e)
        mnuTranscriptPrint_Click(sender, e)
    End Sub

    Private Sub mnuDocPageSetup_All_Click(sender As Object, e As EventArgs) Handles mnuDocPageSetup_All.Click
        mnuMediaPageSetup_Click(sender, e)
    End Sub

    Private Sub mnuDocPageSetup_Settings_Click(sender As Object, e As EventArgs) Handles mnuDocPageSetup_Settings.Click
        mnuDocPageSetup_All_Click(sender, e)
    End Sub

    Private Sub mnuDocPageSetup_mediaFiles_Click(sender As Object, e As EventArgs) Handles mnuDocPageSetup_mediaFiles.Click
        mnuDocPageSetup_All_Click(sender, e)
    End Sub

    Private Sub mnuDocPrintPreview_Settings_Click(sender As Object, e As EventArgs) Handles mnuDocPrintPreview_Settings.Click
        mnuDocPrintPreview_All_Click(sender, e)
    End Sub

    Private Sub mnuDocPrintPreview_mediaFiles_Click(sender As Object, e As EventArgs) Handles mnuDocPrintPreview_mediaFiles.Click
        mnuDocPrintPreview_All_Click(sender, e)
    End Sub

    Private Sub mnuDocPrint_All_Click(sender As Object, e As EventArgs) Handles mnuDocPrint_All.Click
        mnuMediaPrintPrint_Click(sender, e)
    End Sub

    Private Sub mnuDocPrint_Settings_Click(sender As Object, e As EventArgs) Handles mnuDocPrint_Settings.Click
        mnuDocPrint_All_Click(sender, e)
    End Sub

    Private Sub mnuDocPrint_mediaFiles_Click(sender As Object, e As EventArgs) Handles mnuDocPrint_mediaFiles.Click
        mnuDocPrint_All_Click(sender, e)
    End Sub

    ' Transcription, barre Fichier : comme la barre Tout
    Private Sub btnPrintDialog_File_Click(sender As Object, e As EventArgs) Handles btnPrintDialog_File.Click
        btnPrintDialog_Click(sender, e)
    End Sub

    Private Sub btnPrintDialog_File_ButtonClick(sender As Object, e As EventArgs) Handles btnPrintDialog_File.ButtonClick
        btnPrintDialog_All_ButtonClick(sender, e)
    End Sub

    Private Sub mnuTranscriptPageSetup_File_Click(sender As Object, e As EventArgs) Handles mnuTranscriptPageSetup_File.Click
        mnuTranscriptPageSetup_All_Click(sender, e)
    End Sub

    Private Sub mnuTranscriptPrintPreview_File_Click(sender As Object, e As EventArgs) Handles mnuTranscriptPrintPreview_File.Click
        mnuTranscriptPrintPreview_All_Click(sender, e)
    End Sub

    Private Sub mnuTranscriptPrint_File_Click(sender As Object, e As EventArgs) Handles mnuTranscriptPrint_File.Click
        mnuTranscriptPrint_All_Click(sender, e)
    End Sub
#End Region

#Region "Impression : préparation"
    ''' <summary>
    ''' Le document imprime sur l'imprimante : l'aperçu de Mono lui laisse le sien (qui ne fait que
    ''' des images). Mono fixe aussi l'imprimante du document (et de sa mise en page) à sa création :
    ''' sans imprimante alors, il prend celle qui a été installée depuis.
    ''' </summary>
    Private Sub PrinterRefresh()
        prnMainPrintDocument.PrintController = New StandardPrintController
        If prnMainPrintDocument.PrinterSettings.IsValid Then Exit Sub
        prnMainPrintDocument.PrinterSettings = New PrinterSettings
        prnMainPrintDocument.DefaultPageSettings = New PageSettings(prnMainPrintDocument.PrinterSettings)
    End Sub

    ''' <summary>
    ''' Prépare l'impression de l'image ouverte : une copie de l'image affichée, et la même avec ses
    ''' repères, faite en arrière-plan (bgwPrintSetup) pendant que l'utilisateur règle l'impression.
    ''' </summary>
    Private Sub PrintImagePrepare()
        While bgwPrintSetup.IsBusy
            My.Application.DoEvents()
        End While
        printImage = Nothing
        printMarkedImage = Nothing
        If IsNothing(pnlMain.GetImage()) Then Exit Sub
        Dim markers As New List(Of markerItem)
        If Not IsNothing(markersList) Then
            For Each thisMarker As markerItem In markersList
                If Not IsNothing(thisMarker) AndAlso thisMarker.category <> 2 Then markers.Add(thisMarker.clone())
            Next
        End If
        bgwPrintSetup.RunWorkerAsync(New Object() {pnlMain.GetBitmapClone(), markers})
    End Sub

    Private Sub bgwPrintSetup_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgwPrintSetup.DoWork
        Dim source As Bitmap = DirectCast(e.Argument(0), Bitmap)
        Dim marked As New Bitmap(source)
        ' Les repères sont dessinés à l'échelle de l'image, comme à l'écran au zoom 1
        Using g As Graphics = Graphics.FromImage(marked)
            For Each thisMarker As markerItem In DirectCast(e.Argument(1), List(Of markerItem))
                thisMarker.Render(g, 1, Point.Empty)
            Next
        End Using
        printImage = source
        printMarkedImage = marked
    End Sub

    ''' <summary>
    ''' La transcription telle qu'elle s'imprime, dans rtfPrinterBuffer à la largeur de la page :
    ''' l'en-tête du document (frmDocumentInfo.HeaderPreview) quand on l'imprime, puis le texte.
    ''' Rend le nombre de caractères de l'en-tête.
    ''' </summary>
    Private Function PrintBufferBuild(pageWidth As Integer) As Integer
        Dim headerLength As Integer = 0
        If Not IsNothing(rtfPrinterBuffer) Then rtfPrinterBuffer.Dispose()
        rtfPrinterBuffer = New RichTextBoxExtended With {.BorderStyle = BorderStyle.None, .ScrollBars = RichTextBoxScrollBars.None}
        Dim handle As IntPtr = rtfPrinterBuffer.Handle
        Using g As Graphics = rtfPrinterBuffer.CreateGraphics()
            ' La page est en centièmes de pouce, la boîte en pixels
            rtfPrinterBuffer.Width = CInt(pageWidth * g.DpiX / 100)
        End Using
        If (printFlags And 1) <> 0 Then
            rtfPrinterBuffer.Rtf = frmDocumentInfo.rtfPreview.Rtf
            headerLength = rtfPrinterBuffer.TextLength
        End If
        If (printFlags And 32) <> 0 Then
            rtfPrinterBuffer.Select(rtfPrinterBuffer.TextLength, 0)
            ' Le premier paragraphe collé prend l'alignement de la ligne où il l'est : elle prend le sien
            Using transcript As New RichTextBoxExtended With {.Rtf = rtfExtTranscript.Rtf, .SelectionStart = 0}
                rtfPrinterBuffer.SelectionAlignment = transcript.SelectionAlignment
            End Using
            rtfPrinterBuffer.SelectedRtf = rtfExtTranscript.Rtf
        End If
        Return headerLength
    End Function
#End Region

#Region "Impression : pages"
    Dim printHeaderLength As Integer

    ''' <summary>
    ''' Chaque impression ou aperçu repart de la première page, avec les options que l'aperçu montre
    ''' (ou toutes celles de ce qui s'imprime, sans aperçu).
    ''' </summary>
    Private Sub prnMainPrintDocument_BeginPrint(sender As Object, e As PrintEventArgs) Handles prnMainPrintDocument.BeginPrint
        morePage = 0
        printFlags = If(thisPrintPreview.Visible, thisPrintPreview.GetFlags(), If(whatToPrint = 1, 30, 233))
        ' Imprimée sans aperçu, la transcription prend l'en-tête de son document
        If whatToPrint <> 1 And Not thisPrintPreview.Visible And rtfFileName <> noTranscription Then
            Dim thisDocument As New docInfoItem(rtfFileName, rtfExtTranscript.metaData)
            thisDocument.pageWidth = GetPageWidth(True)
            thisDocument.listOfLinkedImages = listOfImages
            frmDocumentInfo.SetDocInformation(thisDocument)
            frmDocumentInfo.HeaderPreview()
        End If
    End Sub

    Private Sub prnMainPrintDocument_PrintPage(sender As Object, e As PrintPageEventArgs) Handles prnMainPrintDocument.PrintPage
        If whatToPrint = 1 Then
            MediaPagePrint(e)
        Else
            e.HasMorePages = TranscriptionPagePrint(e)
        End If
    End Sub

    ''' <summary>
    ''' L'image sur une page, proportions gardées, dans les marges : réduite à la page, agrandie
    ''' jusqu'à elle sauf option 4 (jamais plus grande que nature), centrée avec l'option 2,
    ''' avec ses repères avec l'option 8.
    ''' </summary>
    Private Sub MediaPagePrint(e As PrintPageEventArgs)
        ' L'image se prépare en arrière-plan : on l'attend sans traiter de messages (l'aperçu
        ' redemanderait ses pages pendant qu'on les dessine)
        Threading.SpinWait.SpinUntil(Function() Not IsNothing(printMarkedImage) Or Not bgwPrintSetup.IsBusy, 10000)
        Dim picture As Bitmap = If((printFlags And 8) <> 0, printMarkedImage, printImage)
        e.HasMorePages = False
        If IsNothing(picture) Then Exit Sub

        Dim area As Rectangle = e.MarginBounds
        Dim ratio As Single = Math.Min(area.Width / picture.Width, area.Height / picture.Height)
        If (printFlags And 4) <> 0 Then ratio = Math.Min(ratio, 100 / picture.HorizontalResolution)
        Dim printed As New SizeF(picture.Width * ratio, picture.Height * ratio)
        Dim corner As New PointF(area.Left, area.Top)
        If (printFlags And 2) <> 0 Then corner = New PointF(area.Left + (area.Width - printed.Width) / 2, area.Top + (area.Height - printed.Height) / 2)
        e.Graphics.DrawImage(picture, New RectangleF(corner, printed))
    End Sub

    ''' <summary>
    ''' Les lignes de rtfPrinterBuffer qui tiennent dans la page, depuis la ligne morePage, chacune là
    ''' où la boîte la commence, chaque morceau de même police, couleur et surlignage à la suite du
    ''' précédent ; les lignes de la transcription numérotées dans la marge (option 64). Rend True
    ''' tant qu'il reste des lignes.
    ''' </summary>
    Private Function TranscriptionPagePrint(e As PrintPageEventArgs) As Boolean
        If morePage = 0 Then printHeaderLength = PrintBufferBuild(e.MarginBounds.Width)
        Dim box As RichTextBoxExtended = rtfPrinterBuffer
        If box.TextLength = 0 Then Return False
        Dim text As String = box.Text
        Dim scale As Single
        Using g As Graphics = box.CreateGraphics()
            scale = 100 / g.DpiX
        End Using

        ' Les positions d'abord : choisir un caractère (plus bas) fait défiler la boîte
        Dim lineCount As Integer = box.GetLineFromCharIndex(box.TextLength) + 1
        Dim firstChars(lineCount) As Integer, tops(lineCount) As Integer, lefts(lineCount) As Integer
        For line As Integer = 0 To lineCount - 1
            firstChars(line) = box.GetFirstCharIndexFromLine(line)
            tops(line) = box.GetPositionFromCharIndex(firstChars(line)).Y
            lefts(line) = box.GetPositionFromCharIndex(firstChars(line)).X
        Next
        ' Le bas de la dernière ligne : l'interligne de la précédente
        firstChars(lineCount) = box.TextLength
        tops(lineCount) = tops(lineCount - 1) + If(lineCount > 1, tops(lineCount - 1) - tops(lineCount - 2), box.Font.Height)
        Dim lastLine As Integer = morePage + 1
        Do While lastLine < lineCount AndAlso (tops(lastLine + 1) - tops(morePage)) * scale <= e.MarginBounds.Height
            lastLine += 1
        Loop

        For line As Integer = morePage To lastLine - 1
            Dim y As Single = e.MarginBounds.Top + (tops(line) - tops(morePage)) * scale
            Dim x As Single = e.MarginBounds.Left + lefts(line) * scale
            Dim runStart As Integer = firstChars(line)
            Do While runStart < firstChars(line + 1)
                box.Select(runStart, 1)
                Dim runFont As Font = box.SelectionFont
                Dim runColor As Color = box.SelectionColor
                Dim runBack As Color = box.SelectionBackColor
                Dim runEnd As Integer = runStart + 1
                Do While runEnd < firstChars(line + 1)
                    box.Select(runEnd, 1)
                    If Not box.SelectionFont.Equals(runFont) Or box.SelectionColor <> runColor Or box.SelectionBackColor <> runBack Then Exit Do
                    runEnd += 1
                Loop
                Dim runText As String = text.Substring(runStart, runEnd - runStart).TrimEnd(ControlChars.Cr, ControlChars.Lf)
                If runText.Length > 0 Then
                    x += PrintText(e.Graphics, runText, runFont, If(runColor.IsEmpty, Color.Black, runColor), New RectangleF(x, y, e.MarginBounds.Width, e.MarginBounds.Height), StringAlignment.Near, If(runBack = box.BackColor, Color.Empty, runBack))
                End If
                runStart = runEnd
            Loop
            ' Un numéro au début de chaque ligne du texte de la transcription
            Dim firstChar As Integer = firstChars(line)
            If (printFlags And 64) <> 0 AndAlso firstChar >= printHeaderLength AndAlso (firstChar = printHeaderLength OrElse text(firstChar - 1) = ControlChars.Lf) Then
                Dim number As String = CStr(text.Substring(printHeaderLength, firstChar - printHeaderLength).Count(Function(c) c = ControlChars.Lf) + 1)
                PrintText(e.Graphics, number, box.Font, Color.Gray, New RectangleF(0, y, e.MarginBounds.Left - 8, e.MarginBounds.Height), StringAlignment.Far)
            End If
        Next
        morePage = lastLine
        Return lastLine < lineCount
    End Function

    ''' <summary>
    ''' Du texte en contours dans la zone (centièmes de pouce, l'unité de la page), sur son surlignage
    ''' s'il en a un : l'impression de Mono place DrawString en points au lieu de l'unité de la page.
    ''' Rend sa largeur, espaces de fin comprises.
    ''' </summary>
    Private Function PrintText(g As Graphics, text As String, textFont As Font, textColor As Color, area As RectangleF, alignment As StringAlignment, Optional back As Color = Nothing) As Single
        Using outline As New Drawing2D.GraphicsPath, textBrush As New SolidBrush(textColor), format As New StringFormat(StringFormat.GenericTypographic),
              backBrush As New SolidBrush(back), pageFont As New Font(textFont.FontFamily, textFont.SizeInPoints * 100 / 72, textFont.Style, GraphicsUnit.Pixel), measure As Graphics = rtfPrinterBuffer.CreateGraphics()
            format.Alignment = alignment
            format.FormatFlags = format.FormatFlags Or StringFormatFlags.NoWrap Or StringFormatFlags.MeasureTrailingSpaces
            Dim width As Single = measure.MeasureString(text, pageFont, PointF.Empty, format).Width
            If Not back.IsEmpty Then g.FillRectangle(backBrush, area.X, area.Y, width, textFont.GetHeight(100))
            outline.AddString(text, textFont.FontFamily, CInt(textFont.Style), pageFont.Size, area, format)
            g.FillPath(textBrush, outline)
            Return width
        End Using
    End Function
#End Region

End Class
