Option Strict Off
Option Explicit On

Imports PriviRia
Imports PriviRia.ChpPdfDiagnostics
Imports PriviRia.ChpPdfParser
Imports Champollion.modLanguages
Imports Champollion.modMain
Imports System.Drawing.Imaging
Imports System.Management
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Imports System.Numerics
Imports System.Text.RegularExpressions

Partial Public Class frmPdfImport
    Inherits System.Windows.Forms.Form

#Region "========================== Private attributes ==========================="
    Dim colorUnselected As Color
    Dim previewMarker As markerItem
    Dim partialImages() As Bitmap
    Dim bmpLocation() As Rectangle
    Dim mainImage As Bitmap
    ''' <summary>
    ''' These bounds are shared by GetPDFPage and SetPagePreview. Each call resets them, so the
    ''' values are only valid for the last page built.
    ''' </summary>
    Dim minx As Integer, miny As Integer, maxx As Integer, maxy As Integer
    ' Last node selected gives the latest PDF document examined
    ''' <summary>
    ''' The index is an image number and the value is the PDF the N_ file of that number came from.
    ''' </summary>
    Dim lastExtractedImages() As String ' By default, last extraction image if unused.

    Dim lastOpenedPdf As String
    Dim pdfReader As ChpPdfParser

    Dim extractionInProgress As Boolean
    Dim abortExtraction As Boolean

#End Region

#Region "============================== Controls ================================"
#End Region

#Region "=========================== PDF extraction =============================="
    ' Get all fragments of the page
    ' ---------------------------------------------------------------------------------------
    ' Input :
    ' -------
    ' pdfFileReader = existing chpPdf parser
    ' pageMetrics   = chpPdf metrics
    ' ---------------------------------------------------------------------------------------
    ' Output :
    ' --------
    ' Function result = Bitmap of all page
    ' ---------------------------------------------------------------------------------------
    ' Remarks
    ' -------
    ' Ideally means that getting all pieces of the page without any main file use.
    ' ---------------------------------------------------------------------------------------
    Private Function GetPDFPage(
    ByRef pdfFileReader As ChpPdfParser,
    ByVal pageMetrics As PdfPage,
    ByRef imageList As List(Of Integer)
    ) As Bitmap
        Try
            Console.WriteLine(ControlChars.Tab & "Extracting page")
            ' Minimum position can diminish whenever an image is drawn lower / more on the left
            ' than the previous one.
            minx = Integer.MaxValue
            miny = Integer.MaxValue

            ' Maximum position can grow whenever an image is drawn higher / more on the right
            ' than the previous one.
            maxx = Integer.MinValue
            maxy = Integer.MinValue

            ' The magic white expected to reveal the full page. Actually, one expects all values
            ' used for each image size to fit on the same, but it seems that several images
            ' have different from another (prints ?).
            Dim denom As Single = Single.MaxValue
            Dim xDenom As Single = Single.MaxValue

            Dim allImages(pageMetrics.imagesList.Count - 1) As Bitmap, allImagesLocation(pageMetrics.imagesList.Count - 1) As Rectangle
            Dim ix As Integer = 0
            ' Get size of largest image in document
            For Each item In pageMetrics.imagesList
                If imageList.IndexOf(ix) > -1 Then
                    ' Only indices listed in imageList are fetched. The others stay Nothing here
                    ' and are skipped when drawing, but they keep their slot so ix still matches
                    ' imagesMatrix.
                    allImages(ix) = pdfFileReader.GetPDFImage(item.X, item.Y)
                    ' Cancellation is checked after each fetch. Callers get Nothing and must treat
                    ' it as "no page".
                    If cancelProcess Then DisposeBitmaps(allImages) : Return Nothing
                    currentImageIndex = item.X
                    ' DoEvents lets a cancel click set cancelProcess while the loop runs. Other UI
                    ' events can also run here.
                    My.Application.DoEvents()
                    ' The pixels-per-unit ratio is measured on each selected image, and the
                    ' smallest is kept so every piece shares one scale. For example, 1000 px over
                    ' a size of 500 gives 2.0. Abs keeps flipped matrices positive, and a zero
                    ' size gives an infinite ratio that never wins.
                    Dim xSize As Single = pageMetrics.imagesMatrix(ix)(0) + pageMetrics.imagesMatrix(ix)(1)
                    Dim ySize As Single = pageMetrics.imagesMatrix(ix)(2) + pageMetrics.imagesMatrix(ix)(3)
                    Dim xx As Single = Math.Abs(allImages(ix).Width / xSize)
                    Dim yy As Single = Math.Abs(allImages(ix).Height / ySize)
                    If xDenom > xx Then xDenom = xx
                    If denom > yy Then denom = yy
                End If
                ix += 1
            Next

            ' Main loop, set every image properly
            ix = 0
            For Each item In pageMetrics.imagesList
                If imageList.IndexOf(ix) > -1 Then
                    ' If no selected image produced a ratio, no position is computed and the
                    ' rectangles stay empty.
                    If denom < Single.MaxValue And xDenom < Single.MaxValue Then
                        ' The corners come from the image matrix [a b c d e f]: (e, f) is the
                        ' image origin and (a+c+e, b+d+f) is the opposite corner of the unit
                        ' square.
                        Dim locX As Single = pageMetrics.imagesMatrix(ix)(4)
                        Dim locX2 As Single = pageMetrics.imagesMatrix(ix)(0) + pageMetrics.imagesMatrix(ix)(2) + pageMetrics.imagesMatrix(ix)(4)
                        Dim locY As Single = pageMetrics.imagesMatrix(ix)(5)
                        Dim locY2 As Single = pageMetrics.imagesMatrix(ix)(1) + pageMetrics.imagesMatrix(ix)(3) + pageMetrics.imagesMatrix(ix)(5)
                        Dim xx As Single, yy As Single, xx2 As Single, yy2 As Single
                        ' Both corners are rotated by the page /Rotate angle, given in degrees, so
                        ' pieces land as the page is displayed.
                        If pageMetrics.rotate <> 0 Then
                            Dim cosTheta As Single = Math.Cos(3.14159265 * pageMetrics.rotate / 180.0)
                            Dim sinTheta As Single = Math.Sin(3.14159265 * pageMetrics.rotate / 180.0)
                            xx = locX * cosTheta + locY * sinTheta
                            xx2 = locX2 * cosTheta + locY2 * sinTheta
                            yy = -locX * sinTheta + locY * cosTheta
                            yy2 = -locX2 * sinTheta + locY2 * cosTheta
                        Else
                            xx = locX
                            xx2 = locX2
                            yy = locY
                            yy2 = locY2
                        End If
                        ' Multiplying by the shared ratio turns page units into pixels. The
                        ' implicit conversion to Integer rounds, so 100.5 * 2 gives 201.
                        Dim x1 As Integer = xx * xDenom
                        Dim x2 As Integer = xx2 * xDenom
                        Dim y1 As Integer = yy * denom
                        Dim y2 As Integer = yy2 * denom
                        ' Bit 1 records an x swap and bit 2 a y swap, so signature runs from 0 to
                        ' 3. After the swaps, every rectangle has a non-negative width and height.
                        Dim signature As Integer = 0
                        If x1 > x2 Then IntegerExchange(x1, x2) : signature += 1
                        If y1 > y2 Then IntegerExchange(y1, y2) : signature += 2
                        Console.WriteLine(ControlChars.Tab & "Image is {0} x {1}", allImages(ix).Width, allImages(ix).Height)
                        ' This block only logs. It changes neither the placement nor the drawn
                        ' bitmap, and an angle not listed here is still placed.
                        Select Case pageMetrics.rotate
                            Case 0.0
                                If signature Then
                                    Console.WriteLine(ControlChars.Tab & ControlChars.Tab &
                                                      "Image must be inverted, rotation = {0} signature = {1}",
                                                      pageMetrics.rotate, signature)
                                Else
                                    Console.WriteLine(ControlChars.Tab & ControlChars.Tab &
                                                      "Image orientation seems ok rotation = {0} signature = {1}",
                                                      pageMetrics.rotate, signature)
                                End If
                            Case 90.0
                                If signature <> 1 Then
                                    Console.WriteLine(ControlChars.Tab & ControlChars.Tab &
                                                      "Image must be inverted, rotation = {0} signature = {1}",
                                                      pageMetrics.rotate, signature)
                                Else
                                    Console.WriteLine(ControlChars.Tab & ControlChars.Tab &
                                                      "Image orientation seems ok rotation = {0} signature = {1}",
                                                      pageMetrics.rotate, signature)
                                End If
                            Case 270.0, -90
                                If signature <> 2 Then
                                    Console.WriteLine(ControlChars.Tab & ControlChars.Tab &
                                                      "Image must be inverted, rotation = {0} signature = {1}",
                                                      pageMetrics.rotate, signature)
                                Else
                                    Console.WriteLine(ControlChars.Tab & ControlChars.Tab &
                                                      "Image orientation seems ok rotation = {0} signature = {1}",
                                                      pageMetrics.rotate, signature)
                                End If
                            Case 180.0
                                If signature <> 3 Then
                                    Console.WriteLine(ControlChars.Tab & ControlChars.Tab &
                                                      "Image must be inverted, rotation = {0} signature = {1}",
                                                      pageMetrics.rotate, signature)
                                Else
                                    Console.WriteLine(ControlChars.Tab & ControlChars.Tab &
                                                      "Image orientation seems ok rotation = {0} signature = {1}",
                                                      pageMetrics.rotate, signature)
                                End If
                            Case Else
                                Console.WriteLine("error")
                        End Select
                        If x1 < minx Then minx = x1
                        If y1 < miny Then miny = y1
                        If x2 > maxx Then maxx = x2
                        If y2 > maxy Then maxy = y2
                        allImagesLocation(ix) = New Rectangle(x1, y1, x2 - x1, y2 - y1)
                    End If
                End If
                ix += 1
            Next

            ' Too large composite image will not fit onto a single bitmap
            If maxx - minx > 5000 Or maxy - miny > 5000 Then
                Dim aSlider As Single = 5000 / (maxx - minx)
                If 5000 / (maxy - miny) < aSlider Then aSlider = 5000 / (maxy - miny)
                maxx = maxx * aSlider
                minx = minx * aSlider
                maxy = maxy * aSlider
                miny = miny * aSlider
                For ix = 0 To allImagesLocation.Count - 1
                    allImagesLocation(ix) = New Rectangle(
                (allImagesLocation(ix).X * aSlider),
                (allImagesLocation(ix).Y * aSlider),
                (allImagesLocation(ix).Width * aSlider),
                (allImagesLocation(ix).Height * aSlider)
                )
                Next
            End If

            ' Any exception from here on, including a bitmap size that is not valid, lands in the
            ' Catch and returns Nothing.
            Dim returnValue As New Bitmap(maxx - minx, maxy - miny, PixelFormat.Format24bppRgb)
            ix = 0
            For Each item In pageMetrics.imagesList
                Using g As Graphics = Graphics.FromImage(returnValue)
                    ' The background is cleared only on the first pass. Clearing on later passes
                    ' would erase pieces already drawn.
                    If ix = 0 Then g.Clear(Color.White)
                    If Not IsNothing(allImages(ix)) Then
                        Dim rectg As Rectangle = New Rectangle
                        ' Shifting by minx puts the leftmost piece at pixel column 0.
                        rectg.X = allImagesLocation(ix).Left - minx
                        ' Page y grows upward and bitmap y grows downward, so the piece is
                        ' flipped. With height 1000, miny 0, Top 200 and Height 300, it is drawn
                        ' at Y = 500.
                        rectg.Y = returnValue.Height - (allImagesLocation(ix).Top - miny) - allImagesLocation(ix).Height
                        rectg.Width = allImagesLocation(ix).Width
                        rectg.Height = allImagesLocation(ix).Height
                        g.DrawImage(allImages(ix), rectg)
                    End If
                End Using
                ix += 1
            Next
            DisposeBitmaps(allImages)
            Return returnValue
        Catch ex As Exception
            Return Nothing
        End Try
    End Function ' GetPDFpage

    ' Preview a pdf page
    ' ------------------------------------------------------------------------
    ' Method used to preview larger page with all image entire.
    ' Invoked from
    '
    ' ExtractSelectedPdfPages in the same module
    '
    ' Inputs :
    '
    ' filename = Original full pdf page name
    ' pageMetrics = Page main definitions
    ' enlightImage = index of image to be surrounded
    ' ------------------------------------------------------------------------
    Private Sub SetPagePreview(fileName As String,
                              ByVal pageMetrics As PdfPage,
                              ByRef imageList As List(Of Integer),
                              enlightImage As Integer
                              )
        Dim lastResult(6) As Single

        ' The marker stays hidden unless enlightImage matches a piece drawn below.
        previewMarker.visible = False
        ' Minimum position can diminish whenever an image is drawn lower / more on the left
        ' than the previous one.
        minx = Integer.MaxValue
        miny = Integer.MaxValue

        ' Maximum position can grow whenever an image is drawn higher / more on the right
        ' than the previous one.
        maxx = Integer.MinValue
        maxy = Integer.MinValue

        ' The magic white expected to reveal the full page. Actually, one expects all values
        ' used for each image size to fit on the same, but it seems that several images
        ' have different from another (prints ?).
        Dim yDivider As Single = Single.MaxValue    ' Huge possible values, too huge ...
        Dim xDivider As Single = Single.MaxValue

        ' Check here we are working with data about the same image. If not, there's no point to
        ' mess the working variables.
        Try
            ' Note that if same object is held, overhead is sure too huge !
            If lastOpenedPdf <> fileName Or IsNothing(pdfReader) Then
                If Not IsNothing(pdfReader) Then
                    pdfReader.PdfClose()
                    pdfReader.ChpPdfParserClear()
                    pdfReader = Nothing
                    ' The previous parser is released before the next file is opened.
                    GC.Collect()
                End If

                pdfReader = New ChpPdfParser
                pdfReader.PdfOpen(fileName)
                lastOpenedPdf = fileName
            End If
        Catch
            pdfReader = Nothing
            lastOpenedPdf = ""
            ' The preview is emptied, and the page is composed again at its next selection.
            pnlMedia.EraseImage()
            lastSeenPage = ""
            Exit Sub
        End Try
        ' Some code manipulates and issues an internal array of images, clean up the whole for speed and size.
        Dim ix As Integer
        Dim max As Integer = pageMetrics.imagesList.Count
        ' These form-level arrays are resized for every page and their old contents are dropped. A
        ' page with no images gives empty arrays.
        DisposeBitmaps(partialImages)
        ReDim partialImages(max - 1), bmpLocation(max - 1)
        ix = 0
        Console.WriteLine(pageMetrics.ToString)
        ' Get size of largest image in document
        For Each item In pageMetrics.imagesList
            If imageList.IndexOf(ix) > -1 Then
                partialImages(ix) = pdfReader.GetPDFImage(item.X, item.Y)
                Dim xSize As Single = pageMetrics.imagesMatrix(ix)(0) + pageMetrics.imagesMatrix(ix)(1)
                Dim ySize As Single = pageMetrics.imagesMatrix(ix)(2) + pageMetrics.imagesMatrix(ix)(3)
                Dim xp As Single = Math.Abs(partialImages(ix).Width / xSize)
                Dim yp As Single = Math.Abs(partialImages(ix).Height / ySize)
                If xDivider > xp Then xDivider = xp
                If yDivider > yp Then yDivider = yp
            End If
            ix += 1
        Next

        ' Main loop, set every image properly
        If ix Then
            ix = 0
            Console.WriteLine("Page rotation: {0}", pageMetrics.rotate)
            For Each item In pageMetrics.imagesList
                If imageList.IndexOf(ix) > -1 Then
                    Dim locX As Single = pageMetrics.imagesMatrix(ix)(4)
                    Dim locX2 As Single = pageMetrics.imagesMatrix(ix)(0) + pageMetrics.imagesMatrix(ix)(2) + pageMetrics.imagesMatrix(ix)(4)
                    Dim locY As Single = pageMetrics.imagesMatrix(ix)(5)
                    Dim locY2 As Single = pageMetrics.imagesMatrix(ix)(1) + pageMetrics.imagesMatrix(ix)(3) + pageMetrics.imagesMatrix(ix)(5)
                    Dim xx As Single, yy As Single, xx2 As Single, yy2 As Single
                    If pageMetrics.rotate <> 0 Then
                        Dim cosTheta As Single = Math.Cos(Math.PI * pageMetrics.rotate / 180.0)
                        Dim sinTheta As Single = Math.Sin(Math.PI * pageMetrics.rotate / 180.0)
                        ' This pairs locX with locY2, while GetPDFPage pairs locX with locY. The
                        ' rectangles end up normalized either way, but inversionFlag values are
                        ' not comparable between the two logs.
                        xx = locX * cosTheta + locY2 * sinTheta
                        xx2 = locX2 * cosTheta + locY * sinTheta
                        yy = -locX * sinTheta + locY2 * cosTheta
                        yy2 = -locX2 * sinTheta + locY * cosTheta
                    Else
                        xx = locX
                        xx2 = locX2
                        yy = locY2
                        yy2 = locY
                    End If
                    Dim x1 As Integer = xx * xDivider
                    Dim x2 As Integer = xx2 * xDivider
                    Dim y1 As Integer = yy * yDivider
                    Dim y2 As Integer = yy2 * yDivider
                    Dim inversionFlag As Integer = 0
                    If x1 > x2 Then IntegerExchange(x1, x2) : inversionFlag += 1
                    If y1 > y2 Then IntegerExchange(y1, y2) : inversionFlag += 2
                    If inversionFlag > 0 Then Console.WriteLine("Inversion found:{0}", inversionFlag)
                    Select Case pageMetrics.rotate
                        Case 0.0
                            If inversionFlag Then
                                Console.WriteLine("Image must be inverted, signature = {0}", inversionFlag)
                            End If
                        Case 90.0
                            If inversionFlag <> 1 Then
                                Console.WriteLine("Image must be inverted, signature = {0}", inversionFlag)
                            End If
                        Case 270.0, -90
                            If inversionFlag <> 2 Then
                                Console.WriteLine("Image must be inverted, signature = {0}", inversionFlag)
                            End If
                        Case 180.0
                            If inversionFlag <> 3 Then
                                Console.WriteLine("Image must be inverted, signature = {0}", inversionFlag)
                            End If
                    End Select
                    If x1 < minx Then minx = x1
                    If y1 < miny Then miny = y1
                    If x2 > maxx Then maxx = x2
                    If y2 > maxy Then maxy = y2
                    bmpLocation(ix) = New Rectangle(x1, y1, x2 - x1, y2 - y1)
                End If
                ix += 1
            Next

            If ix = 0 Then GoTo Cleaner ' Null image, do not bother.

            ' Too large composite image will not fit onto a single bitmap
            If maxx - minx > 5000 Or maxy - miny > 5000 Then
                Dim aSlider As Single = 5000 / (maxx - minx)
                If 5000 / (maxy - miny) < aSlider Then aSlider = 5000 / (maxy - miny)
                maxx = maxx * aSlider
                minx = minx * aSlider
                maxy = maxy * aSlider
                miny = miny * aSlider
                For ix = 0 To bmpLocation.Count - 1
                    bmpLocation(ix) = New Rectangle(
                (bmpLocation(ix).X * aSlider),
                (bmpLocation(ix).Y * aSlider),
                (bmpLocation(ix).Width * aSlider),
                (bmpLocation(ix).Height * aSlider)
                )
                Next
            End If
            ' Group all partial images to form a single image. If not invoked for the full coverage,
            ' we won't have to set the pnlMedia and balloon event need not to be set.
            Dim previousImage As Bitmap = mainImage
            mainImage = New Bitmap(maxx - minx, maxy - miny, PixelFormat.Format24bppRgb)
            ix = 0
            For Each item In pageMetrics.imagesList
                Using g = Graphics.FromImage(mainImage)
                    ' The preview background uses colorUnselected, while GetPDFPage uses white.
                    If ix = 0 Then g.Clear(colorUnselected)
                    If Not IsNothing(partialImages(ix)) Then
                        Dim rct As New Rectangle
                        rct.X = bmpLocation(ix).Left - minx
                        rct.Y = mainImage.Height - (bmpLocation(ix).Top - miny) - bmpLocation(ix).Height
                        rct.Width = bmpLocation(ix).Width
                        rct.Height = bmpLocation(ix).Height
                        g.DrawImage(partialImages(ix), rct)
                        If enlightImage = ix Then
                            ' The marker is inset by one pixel inside the piece, in mainImage
                            ' pixels before zoom. A piece at (10, 20) of size 100 x 50 gives
                            ' corners (11, 21) to (109, 69).
                            Dim slLeft As Integer = bmpLocation(ix).Left - minx + 1
                            Dim sliceTop = mainImage.Height - (bmpLocation(ix).Top - miny) - bmpLocation(ix).Height + 1
                            Dim slRight = slLeft + bmpLocation(ix).Width - 2
                            Dim sliceBottom = sliceTop + bmpLocation(ix).Height - 2
                            ' The points are added in order around the rectangle so they trace its
                            ' outline.
                            previewMarker.points = New List(Of Point)
                            previewMarker.points.Add(New Point(slLeft, sliceTop))
                            previewMarker.points.Add(New Point(slLeft, sliceBottom))
                            previewMarker.points.Add(New Point(slRight, sliceBottom))
                            previewMarker.points.Add(New Point(slRight, sliceTop))
                            previewMarker.visible = True
                        End If
                    End If
                End Using
                ix += 1

            Next
            pnlMedia.SetImageFromBitmap(mainImage)
            If Not IsNothing(previousImage) Then previousImage.Dispose()
            pnlMedia.Refresh()
            ' Tab 1 shows pnlMedia. The zoom panel is only meaningful for bitmap previews.
            tabPreview.SelectedIndex = 1
            pnlZoom.Visible = True
        End If
Cleaner:
    End Sub ' setpagePreview

    ' Integer value Swap routine
    Private Sub IntegerExchange(ByRef v1 As Integer, ByRef v2 As Integer)
        Dim sab As Integer = v2
        v2 = v1
        v1 = sab
    End Sub ' IntegerExchange

    ' Dispose every bitmap held in an array
    Private Sub DisposeBitmaps(ByVal bitmaps() As Bitmap)
        If IsNothing(bitmaps) Then Exit Sub
        For Each bmp As Bitmap In bitmaps
            If Not IsNothing(bmp) Then bmp.Dispose()
        Next
    End Sub ' DisposeBitmaps

#End Region

#Region "============================ Previews =============================="
    Private Sub SetImagePreview(fileName As String, imgNumber As Integer)
        Dim singleItem As New List(Of Integer)
        Dim hasSameImage As Boolean
        singleItem.Add(imgNumber)
        hasSameImage = False
        ' lastExtractedImages maps an image number to the PDF it was last extracted from.
        ' Re-extraction is skipped when the number and the file both match.
        If Not IsNothing(lastExtractedImages) Then
            If UBound(lastExtractedImages) >= imgNumber Then
                If lastExtractedImages(imgNumber) = fileName Then hasSameImage = True
            Else
                ' The array grows to imgNumber + 1, so the index imgNumber is always valid
                ' afterwards.
                ReDim Preserve lastExtractedImages(imgNumber + 1)
            End If
        Else
            ReDim lastExtractedImages(imgNumber + 1)
        End If
        If Not hasSameImage Then
            lastExtractedImages(imgNumber) = fileName
            ' Note that if same object is held, overhead is sure too huge !
            If lastOpenedPdf <> fileName Then
                If Not IsNothing(pdfReader) Then
                    pdfReader.PdfClose()
                    pdfReader.ChpPdfParserClear()
                    pdfReader = Nothing
                    GC.Collect()
                End If
                pdfReader = New ChpPdfParser
                Try
                    pdfReader.PdfOpen(fileName)
                Catch
                    ' As for a page, the preview is emptied, and the image is extracted again at
                    ' its next selection.
                    pdfReader = Nothing
                    lastOpenedPdf = ""
                    lastExtractedImages(imgNumber) = ""
                    pnlMedia.EraseImage()
                    Exit Sub
                End Try
                lastOpenedPdf = fileName
            End If
            ' The extraction is written under the N_ prefix in the data folder. The file is reused
            ' by number, so image 7 of any PDF shares N_007.jpg.
            pdfReader.ImageExtract(GetDataPath() & "\" & "N_", singleItem)
        End If
        ' "000" pads to three digits but does not truncate: 7 gives N_007.jpg and 1234 gives
        ' N_1234.jpg.
        pnlMedia.SecuredSetImageFromFileName(GetDataPath() & "\" & "N_" & Format(imgNumber, "000") & ".jpg")
        tabPreview.SelectedIndex = 1
        lblJPGPreview.Text = apiMessages_859 & Format(imgNumber, "0") & apiMessages_1024 & fileName
        pnlZoom.Visible = True
    End Sub ' SetImagePreview

    Private Sub SetPDFPreview(nodeName As String)
        ' The same node only switches the tab back without reloading the viewer.
        If lastSeenNode <> nodeName Then
            ' The viewer is blanked first. If PDFReaderIsValid fails it stays blank, and
            ' lastSeenNode is left unchanged so the next call tries again.
            navPDFPreview.Navigate("")
            My.Application.DoEvents()
            If PDFReaderIsValid() Then
                ' pdfCommands is appended as a URL fragment, which hides the viewer's toolbar,
                ' status bar and panes.
                navPDFPreview.Navigate("file:///" & nodeName & pdfCommands)
                lastSeenNode = nodeName
            Else
                Exit Sub
            End If
        End If
        tabPreview.SelectedIndex = 0
        lblPDFPreview.Text = apiMessages_1412 & nodeName
        pnlZoom.Visible = False
    End Sub ' SetPDFPreView

#End Region

#Region "========================== Controls event =========================="

    ' Refresh controls positions and size
    Private Sub splPDFSelect_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles splPDFSelect.SplitterMoved
        ' The margins are 16 px vertically and 8 px horizontally. The tree also gives up the tool
        ' strip height.
        lvPdfList.Height = splPDFSelect.Panel1.Height - 16
        lvPdfList.Width = splPDFSelect.Panel1.Width - 8
        trvFilesToBeExtracted.Height = splPDFSelect.Panel2.Height - tStripNodes.Height - 16
        trvFilesToBeExtracted.Width = splPDFSelect.Panel2.Width - 8
    End Sub ' splPdfSelect splitter move

    ' User changed the zoom mode, switch the related commands
    Private Sub rdZoomMan_CheckedChanged(sender As Object, e As EventArgs) Handles rdZoomMan.CheckedChanged
        cmbZoom.Visible = rdZoomMan.Checked
        hScrZoomRatio.Visible = rdZoomMan.Checked
        If rdZoomMan.Checked Then
            pnlMedia.SetZoomMode(zoomMode.zoomByHand)
            ' The slider holds a percentage. The "%" format multiplies by 100, so a slider value
            ' of 150 gives a ratio of 1.5 and the text "150 %".
            pnlMedia.SetZoomRatio(hScrZoomRatio.value / 100)
            cmbZoom.Text = Format(hScrZoomRatio.value / 100, "# %")
        Else
            pnlMedia.SetZoomMode(zoomMode.zoomWholeImage)
        End If
    End Sub ' rdZoom man checked change

    Private Sub hScrZoomRatio_ValueChanged(sender As Object, e As EventArgs) Handles hScrZoomRatio.valueChanged
        cmbZoom.Text = Format(hScrZoomRatio.value / 100, "# %")
        pnlMedia.SetZoomRatio(hScrZoomRatio.value / 100)
    End Sub ' hScrZoomRatio valueChange

    Private Sub cmbZoom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbZoom.SelectedIndexChanged
        ' Val reads the leading number, so "150 %" gives 150. Text such as the Width or Height
        ' entries gives 0 and falls to the fit branch.
        Dim zFactor As Integer = Val(cmbZoom.Text)
        If zFactor Then
            hScrZoomRatio.value = zFactor
        Else
            zFactor = 100
            Dim imgSize As New Point
            imgSize = pnlMedia.GetImageSize
            If cmbZoom.Text = apiMessages_505 Then ' Width
                ' Fitting leaves 36 px for borders and clamps to 10 to 500. A panel 836 px wide
                ' with a 1600 px image gives 50.
                zFactor = 100 * (pnlMedia.Width - 36) / imgSize.X
                If zFactor < 10 Then zFactor = 10
                If zFactor > 500 Then zFactor = 500
                hScrZoomRatio.value = zFactor
            ElseIf cmbZoom.Text = apiMessages_506 Then ' Height
                zFactor = 100 * (pnlMedia.Height - 36) / imgSize.Y
                If zFactor < 10 Then zFactor = 10
                If zFactor > 500 Then zFactor = 500
                hScrZoomRatio.value = zFactor
            End If
        End If
    End Sub ' comboBoxChange

    ' Remove a PDF entry from the list of pdf to be extracted
    ' ------------------------------------------------------------------------------------------------------------
    ' Near duplicate of tvwFilesExtraction_KeyUp, due to code cleanup leading to deep modification of the old
    ' routine ... And old routine no more called anywhere ...
    ' ------------------------------------------------------------------------------------------------------------
    Private Sub btnRemoveDocument_Click(sender As Object, e As EventArgs) Handles btnRemoveDocument.Click
        Dim selectedNode As TreeNode = trvFilesToBeExtracted.SelectedNode
        If Not IsNothing(selectedNode) Then
            ' The PDF is identified by the top-level node, so a click on any child climbs to it.
            ' Its Name is matched against the list item Tag.
            Do While Not IsNothing(selectedNode.Parent)
                selectedNode = selectedNode.Parent
            Loop
            Dim selectedPdf As String = selectedNode.Name

            ' First remove pdf from the node to be extracted 
            selectedNode.Remove()
            ' Second remove pdf on the list even if we set all lines with a back color
            For Each Item As ListViewItem In lvPdfList.Items
                If Item.Tag = selectedPdf Then
                    Item.BackColor = Color.LightGreen
                    Exit For
                End If
            Next
        End If

        TrvFilesNodesDisplayRefresh()
    End Sub ' btnRemoveDocument click

    ' Select all list
    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        ' The flag is raised around the bulk change, and a single BtnAddDocumentUpdate follows. An
        ' exception in the loop would leave the flag set.
        doNotUpdateCheckStatus = True
        For itms As Integer = 0 To lvPdfList.Items.Count - 1
            lvPdfList.Items(itms).Checked = True
        Next

        ' Re-enable autoupdate
        doNotUpdateCheckStatus = False

        BtnAddDocumentUpdate()
    End Sub ' btnSelectAll event

    ' Toggle Select all imagesList
    Private Sub btnToggle_Click(sender As Object, e As EventArgs) Handles btnToggle.Click

        doNotUpdateCheckStatus = True
        For itms As Integer = 0 To lvPdfList.Items.Count - 1
            lvPdfList.Items(itms).Checked = Not lvPdfList.Items(itms).Checked
        Next

        ' Re-enable autoupdate
        doNotUpdateCheckStatus = False

        BtnAddDocumentUpdate()
    End Sub ' ToggleAll event

    ' Unselect all imagesList
    Private Sub btnUnselect_Click(sender As Object, e As EventArgs) Handles btnUnselect.Click
        doNotUpdateCheckStatus = True
        For itms As Integer = 0 To lvPdfList.Items.Count - 1
            lvPdfList.Items(itms).Checked = False
        Next

        ' Re-enable autoupdate
        doNotUpdateCheckStatus = False

        BtnAddDocumentUpdate()
    End Sub ' Unselect all Event

    ' Set Do not overwrite mode
    Private Sub rdDontOverWrite_CheckedChanged(sender As Object, e As EventArgs) Handles rdOverWrite.CheckedChanged
        ' This runs when rdOverWrite changes. The warning shows whenever rdDoNotOverWrite is
        ' checked.
        If rdDoNotOverWrite.Checked Then
            pnlWarning.Visible = True
        Else
            pnlWarning.Visible = False
        End If
        TrvFilesNodesDisplayRefresh()
    End Sub ' False / True overwrite file

    ' Cancel pressed
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' During an extraction, Cancel only raises abortExtraction and the form stays open.
        ' Otherwise Hide keeps the instance, its parser and its caches for the next use.
        If extractionInProgress Then
            abortExtraction = True
        Else

            Hide()
        End If
    End Sub ' cancel button
#End Region

End Class
