''' <summary>
''' Opens a PDF with the ChpPdfParser, counts its images, reads its pages, optionally extracts
''' images under basePath, then closes the parser and prints a diagnostics summary. Pages and
''' per-image metrics reach the caller through ByRef arguments, and the image count is the return
''' value. On failure the file name and exception message are logged and appended to the shared
''' pbFiles list, which is created on first use.
''' </summary>
Module modPDF

    Public pbFiles As List(Of String)

    Friend Function PDFImagesExtract(ByRef pages As List(Of PriviRia.ChpPdfParser.PdfPage), pdfName As String, countOnly As Boolean, basePath As String, imageList As List(Of Integer), Optional ByRef sizeList As List(Of PriviRia.ChpPdfParser.imageShortMetrics) = Nothing) As Integer
        Dim imageCount As Integer
        Dim bml As Boolean
        Dim openPdf As PriviRia.ChpPdfParser = Nothing
        Try

            bml = False

            Console.WriteLine("File:{0}", pdfName)
            ChronoStart(2)
            PriviRia.ChpPdfDiagnostics.Clear()
            PriviRia.ChpPdfDiagnostics.currentFileName = pdfName
            ' A fresh list replaces whatever was passed in, so the caller reads the metrics
            ' through the ByRef variable.
            sizeList = New List(Of PriviRia.ChpPdfParser.imageShortMetrics)

            Dim chpPdf As New PriviRia.ChpPdfParser
            PriviRia.ChpPdfParser.unSupportedFormatMessage = apiMessages_1022

            chpPdf.PdfOpen(pdfName)
            ' Assigned only after PdfOpen succeeds, so the Catch block closes only a file that was
            ' actually opened.
            openPdf = chpPdf

            chpPdf.ImageCount(sizeList)
            imageCount = sizeList.Count
            Console.WriteLine("chpPdf.PdfParser:{0} image(s) found", imageCount)


            chpPdf.ReadPages()
            pages = chpPdf.pages

            ' When countOnly is True, pages and counts are still filled but nothing is extracted.
            If Not countOnly Then
                chpPdf.ImageExtract(basePath, imageList)
            End If

            chpPdf.PdfClose()
            openPdf = Nothing
            chpPdf.ChpPdfParserClear()
            chpPdf = Nothing
            GC.Collect()

            Console.WriteLine("---- Diagnostics report")
            If PriviRia.ChpPdfDiagnostics.diagnostics.Count > 0 Then
                Console.WriteLine("{0} Messages", PriviRia.ChpPdfDiagnostics.diagnostics.Count)
                Console.WriteLine("---------------------------------------------")

            Else
                Console.WriteLine("No error or warning found")
            End If
            If PriviRia.ChpPdfDiagnostics.stack.Count > 0 Then
                Console.WriteLine("Debugging stack is not empty")
            Else
                Console.WriteLine("Debugging stack OK")
            End If

            ChronoStop(2)

        Catch ex As Exception
            If openPdf IsNot Nothing Then
                Try
                    ' Close errors are swallowed so the original exception message is the one
                    ' recorded.
                    openPdf.PdfClose()
                Catch
                End Try
            End If

            Console.WriteLine("PDF file reader" & vbTab & "{0} caused an exception :" & vbTab & "{1}", pdfName, ex.Message)
            If IsNothing(pbFiles) Then
                pbFiles = New List(Of String)
            End If
            pbFiles.Add(pdfName & vbTab & ex.Message)
            bml = False
        End Try
        If bml Then
            If IsNothing(pbFiles) Then
                pbFiles = New List(Of String)
            End If
            pbFiles.Add(pdfName)
        End If
        ' If an exception occurs before the count is taken, this returns 0.
        Return imageCount
    End Function
End Module
