''' <summary>
''' Carte de niveaux entiers (niveaux de gris, ou niveaux d'encre : 1 limite, 2 bord, 4 plein).
''' Trop grande pour la mémoire, elle est gardée sur disque par PelsaZa.pixelField (isBuffered).
''' Ses appelants l'indexent de 0 à width et de 0 à height inclus (tableaux VB) : elle garde ces bords.
''' </summary>
Public Class GreyBitmap
    Public ReadOnly width As Integer
    Public ReadOnly height As Integer
    Public ReadOnly isBuffered As Boolean
    Private pixels(,) As Integer
    Private field As PelsaZa.pixelField

    ' Above this many pixels the map goes to disk
    Private Const MAXMEMORYPIXELS As Long = 50000000

    Public Sub New(ByVal w As Integer, ByVal h As Integer)
        width = w
        height = h
        If CLng(w) * h <= MAXMEMORYPIXELS Then
            Try
                ReDim pixels(w, h)
            Catch ex As OutOfMemoryException
                pixels = Nothing
            End Try
        End If
        If IsNothing(pixels) Then
            field = New PelsaZa.pixelField(w + 1, h + 1, IO.Path.GetTempPath())
            isBuffered = True
        End If
    End Sub

    ''' <summary>Grey levels (mean of B, G, R) of a 24-bit image buffer.</summary>
    Public Sub New(ByVal w As Integer, ByVal h As Integer, ByVal buffer() As Byte, ByVal stride As Integer)
        Me.New(w, h)
        For y As Integer = 0 To h - 1
            Dim p As Integer = y * stride
            For x As Integer = 0 To w - 1
                Me(x, y) = imgKernels.Grey(buffer, p, 3)
                p += 3
            Next
        Next
    End Sub

    Default Public Property Item(ByVal x As Integer, ByVal y As Integer) As Integer
        Get
            If isBuffered Then Return field.GetPixel(x, y)
            Return pixels(x, y)
        End Get
        Set(ByVal value As Integer)
            If isBuffered Then
                field.SetPixel(x, y, value)
            Else
                pixels(x, y) = value
            End If
        End Set
    End Property

    ''' <summary>Level at (x, y), 0 outside the map.</summary>
    Public Function GetGreyLevel(ByVal x As Integer, ByVal y As Integer) As Integer
        If x < 0 Or y < 0 Or x >= width Or y >= height Then Return 0
        Return Me(x, y)
    End Function

    ''' <summary>Sets bits at (x, y) ; ignored outside the map.</summary>
    Public Sub OrGreyLevel(ByVal x As Integer, ByVal y As Integer, ByVal bits As Integer)
        If x < 0 Or y < 0 Or x >= width Or y >= height Then Exit Sub
        Me(x, y) = Me(x, y) Or bits
    End Sub

    Public Function clone() As GreyBitmap
        Dim copy As New GreyBitmap(width, height)
        If Not isBuffered AndAlso Not copy.isBuffered Then
            copy.pixels = DirectCast(pixels.Clone(), Integer(,))
        Else
            For y As Integer = 0 To height - 1
                For x As Integer = 0 To width - 1
                    copy(x, y) = Me(x, y)
                Next
            Next
        End If
        Return copy
    End Function

    ''' <summary>The low byte of every level, two hexadecimal digits each, row after row.</summary>
    Public ReadOnly Property serializedPixels As String
        Get
            Dim text As New System.Text.StringBuilder(width * height * 2)
            For y As Integer = 0 To height - 1
                For x As Integer = 0 To width - 1
                    text.Append((Me(x, y) And &HFF).ToString("X2"))
                Next
            Next
            Return text.ToString()
        End Get
    End Property
End Class

''' <summary>
''' Grille de pixels RVB sur disque (PelsaZa.pixelField) remplie depuis un tampon 24 bits, et
''' relue en tampon linéaire.
''' </summary>
Public Class pixelField
    Inherits PelsaZa.pixelField

    Private ReadOnly fieldWidth As Integer
    Private ReadOnly fieldHeight As Integer
    Private ReadOnly fieldStride As Integer

    Public Sub New(ByVal h As Integer, ByVal w As Integer, ByVal buffer() As Byte, ByVal stride As Integer)
        MyBase.New(w, h, IO.Path.GetTempPath())
        fieldWidth = w
        fieldHeight = h
        fieldStride = stride
        For y As Integer = 0 To h - 1
            Dim p As Integer = y * stride
            For x As Integer = 0 To w - 1
                SetPixel(x, y, CInt(buffer(p)) Or (CInt(buffer(p + 1)) << 8) Or (CInt(buffer(p + 2)) << 16))
                p += 3
            Next
        Next
    End Sub

    ''' <summary>The pixels as a 24-bit buffer of upperBound + 1 bytes, rows of the original stride.</summary>
    Public Function LinearizeBuffer(ByVal upperBound As Integer) As Byte()
        Dim buffer(upperBound) As Byte
        For y As Integer = 0 To fieldHeight - 1
            Dim p As Integer = y * fieldStride
            For x As Integer = 0 To fieldWidth - 1
                If p + 2 > upperBound Then Return buffer
                Dim v As Integer = GetPixel(x, y)
                buffer(p) = CByte(v And &HFF)
                buffer(p + 1) = CByte((v >> 8) And &HFF)
                buffer(p + 2) = CByte((v >> 16) And &HFF)
                p += 3
            Next
        Next
        Return buffer
    End Function
End Class

''' <summary>Paramètres et résultats d'une estimation de l'encre (InkMapEstimator).</summary>
Public Class InkLocationParameters
    Public abort As Boolean = False
    Public mediaName As String
    Public inkVectors As Object
    ' Zones normalisation (strengths as the auto exposure sliders)
    Public byZoneAutoSet As Integer
    Public byZoneCtr As Integer
    Public byZoneLum As Integer
    Public byZoneHCount As Integer
    Public byZoneVCount As Integer
    ' Ink below tresholdIn % of the paper level is sure ; it spreads to pixels below tresholdOut %
    Public tresholdIn As Integer
    Public tresholdOut As Integer
    ' A connected piece of ink longer than this (pixels) is dropped ; 0 keeps all
    Public maxInkLength As Integer
    ' Top-hat : paper level taken from a closing of topHatWidth x topHatHeight (turned by
    ' topHatOrientation degrees, 0 or 90) ; darkness up to topHatExcludeZone levels counts as paper
    Public topHatFilter As Integer
    Public topHatHeight As Integer
    Public topHatWidth As Integer
    Public topHatOrientation As Integer
    Public topHatExcludeZone As Integer
    ' Prefilter preset 1..10 (0 none), as the ink preview
    Public preFilter As Integer
    Public sourceImage As GreyBitmap
    Public inkMap As GreyBitmap
    Public normGradient As GreyBitmap
    Public argGradient As GreyBitmap
End Class

''' <summary>The 17 advanced ink parameters of one image (a project file's Advanced_Ink_Parameter_NN).</summary>
Public Class InkDetectionParameterSet
    Public params() As Integer = DirectCast(INKESTIMATORDEFAULT.Clone(), Integer())
End Class

Partial Module modMain

    ''' <summary>
    ''' Default advanced ink parameters : 1-2 thresholds (inverted), 3-4 prefilter, 5-9 zones (on, lum,
    ''' ctr, columns, rows), 10 max ink length, 11-16 top-hat (on, exclude, orientation, square, width, height).
    ''' </summary>
    Public ReadOnly INKESTIMATORDEFAULT() As Integer = {0, 30, 15, 0, 1, 1, 45, 3, 4, 4, 1000, 0, 0, 0, 1, 15, 15}

    Public inkLocatorProcess As InkLocationParameters

    ''' <summary>
    ''' Builds the ink map of parameters.sourceImage : 4 inner ink, 2 ink edge, 1 paper touching the
    ''' ink, 0 paper ; also the gradient norm and direction. Stops when parameters.abort is set.
    ''' </summary>
    Public Sub InkMapEstimator(ByVal parameters As InkLocationParameters, ByVal verbose As Boolean)
        Dim p As InkLocationParameters = parameters
        Dim w As Integer = p.sourceImage.width, h As Integer = p.sourceImage.height
        Dim chrono As Stopwatch = Stopwatch.StartNew()
        Dim x As Integer, y As Integer
        If w = 0 Or h = 0 Then Exit Sub

        Dim grey(w * h - 1) As Byte
        For y = 0 To h - 1
            For x = 0 To w - 1
                grey(y * w + x) = imgKernels.Clip(p.sourceImage(x, y))
            Next
        Next

        ' Prefilter presets : size, type (0 median, 8 gaussian), passes
        If p.preFilter >= 1 And p.preFilter <= 10 Then
            Dim sizes() As Integer = {3, 5, 3, 5, 3, 3, 5, 5, 5, 5}
            Dim types() As Integer = {0, 0, 8, 0, 8, 8, 0, 8, 0, 8}
            Dim passes() As Integer = {1, 1, 1, 2, 1, 2, 2, 2, 3, 3}
            Dim filtered(w * h - 1) As Byte
            For pass As Integer = 1 To passes(p.preFilter - 1)
                imgKernels.PlaneFilter(grey, filtered, w, h, w, 1, 0, types(p.preFilter - 1), sizes(p.preFilter - 1), 50)
                Dim swap() As Byte = grey : grey = filtered : filtered = swap
            Next
        End If
        If p.abort Then Exit Sub
        If p.byZoneAutoSet <> 0 Then
            imgKernels.ZoneExposure(grey, grey, w, h, w, 1, p.byZoneHCount, p.byZoneVCount, p.byZoneLum / 100.0F, p.byZoneCtr / 10.0F)
        End If
        If verbose Then Console.WriteLine("InkMapEstimator: prepared in " & chrono.ElapsedMilliseconds & " ms")
        If p.abort Then Exit Sub

        ' Paper level : a closing (top-hat) or the page median
        Dim paper(w * h - 1) As Byte
        If p.topHatFilter <> 0 Then
            Dim kw As Integer = Math.Max(1, p.topHatWidth), kh As Integer = Math.Max(1, p.topHatHeight)
            If (p.topHatOrientation Mod 180) >= 45 And (p.topHatOrientation Mod 180) < 135 Then
                Dim swap As Integer = kw : kw = kh : kh = swap
            End If
            Dim temp(w * h - 1) As Byte
            imgKernels.RectMinMax(grey, temp, w, h, w, 1, 0, kw, kh, True)
            imgKernels.RectMinMax(temp, paper, w, h, w, 1, 0, kw, kh, False)
        Else
            Dim counts(255) As Integer
            For Each v As Byte In grey
                counts(v) += 1
            Next
            Dim median As Integer = 0, seen As Integer = counts(0)
            While seen * 2 < grey.Length
                median += 1
                seen += counts(median)
            End While
            For k As Integer = 0 To paper.Length - 1
                paper(k) = CByte(median)
            Next
        End If
        If p.abort Then Exit Sub

        ' Hysteresis : sure ink grows into the probable ink connected to it
        Dim strongRatio As Single = p.tresholdIn / 100.0F
        Dim weakRatio As Single = Math.Max(p.tresholdIn, p.tresholdOut) / 100.0F
        Dim excluded As Integer = If(p.topHatFilter <> 0, p.topHatExcludeZone, 0)
        Dim state(w * h - 1) As Byte ' 1 probable, 2 sure, 3 ink
        For k As Integer = 0 To grey.Length - 1
            If CInt(paper(k)) - grey(k) > excluded Then
                If grey(k) < paper(k) * strongRatio Then
                    state(k) = 2
                ElseIf grey(k) < paper(k) * weakRatio Then
                    state(k) = 1
                End If
            End If
        Next
        Dim stack As New Stack(Of Integer)
        Dim piece As New List(Of Integer)
        For k As Integer = 0 To state.Length - 1
            If state(k) = 2 Then
                If p.abort Then Exit Sub
                piece.Clear()
                Dim minX As Integer = w, maxX As Integer = 0, minY As Integer = h, maxY As Integer = 0
                state(k) = 3
                stack.Push(k)
                While stack.Count > 0
                    Dim c As Integer = stack.Pop()
                    piece.Add(c)
                    Dim cx As Integer = c Mod w, cy As Integer = c \ w
                    minX = Math.Min(minX, cx) : maxX = Math.Max(maxX, cx) : minY = Math.Min(minY, cy) : maxY = Math.Max(maxY, cy)
                    For dy As Integer = Math.Max(0, cy - 1) To Math.Min(h - 1, cy + 1)
                        For dx As Integer = Math.Max(0, cx - 1) To Math.Min(w - 1, cx + 1)
                            Dim n As Integer = dy * w + dx
                            If state(n) = 1 Or state(n) = 2 Then
                                state(n) = 3
                                stack.Push(n)
                            End If
                        Next
                    Next
                End While
                If p.maxInkLength > 0 AndAlso Math.Max(maxX - minX, maxY - minY) + 1 > p.maxInkLength Then
                    For Each c As Integer In piece
                        state(c) = 4 ' too long : not ink
                    Next
                End If
            End If
        Next
        If verbose Then Console.WriteLine("InkMapEstimator: ink located in " & chrono.ElapsedMilliseconds & " ms")
        If p.abort Then Exit Sub

        ' Gradient (Sobel) : norm / 4 and direction over 0..255
        For y = 0 To h - 1
            If p.abort Then Exit Sub
            For x = 0 To w - 1
                Dim xm As Integer = Math.Max(0, x - 1), xp As Integer = Math.Min(w - 1, x + 1)
                Dim ym As Integer = Math.Max(0, y - 1) * w, yp As Integer = Math.Min(h - 1, y + 1) * w, yc As Integer = y * w
                Dim gx As Integer = CInt(grey(ym + xp)) + 2 * grey(yc + xp) + grey(yp + xp) - grey(ym + xm) - 2 * grey(yc + xm) - grey(yp + xm)
                Dim gy As Integer = CInt(grey(yp + xm)) + 2 * grey(yp + x) + grey(yp + xp) - grey(ym + xm) - 2 * grey(ym + x) - grey(ym + xp)
                p.normGradient(x, y) = Math.Min(255, CInt(Math.Sqrt(gx * gx + gy * gy) / 4))
                p.argGradient(x, y) = CInt((Math.Atan2(gy, gx) + Math.PI) * 255 / (2 * Math.PI))
            Next
        Next

        ' Levels
        For y = 0 To h - 1
            If p.abort Then Exit Sub
            For x = 0 To w - 1
                Dim level As Integer = 0
                If state(y * w + x) = 3 Then
                    level = 4
                    If x = 0 OrElse y = 0 OrElse x = w - 1 OrElse y = h - 1 OrElse state(y * w + x - 1) <> 3 OrElse state(y * w + x + 1) <> 3 _
                        OrElse state((y - 1) * w + x) <> 3 OrElse state((y + 1) * w + x) <> 3 Then level = 2
                Else
                    For dy As Integer = Math.Max(0, y - 1) To Math.Min(h - 1, y + 1)
                        For dx As Integer = Math.Max(0, x - 1) To Math.Min(w - 1, x + 1)
                            If state(dy * w + dx) = 3 Then level = 1
                        Next
                    Next
                End If
                p.inkMap(x, y) = level
            Next
        Next
        If verbose Then Console.WriteLine("InkMapEstimator: done in " & chrono.ElapsedMilliseconds & " ms")
    End Sub

    ''' <summary>
    ''' Recolours a page from its ink map : paper toward colors(0) by paperRatio, the ink limit toward
    ''' colors(1) by pathRatio, the ink edge and inner ink toward colors(2) and colors(3) by inkRatio.
    ''' </summary>
    Public Sub InkMix(ByVal source() As Byte, ByVal destination() As Byte, ByVal inkRatio As Single, ByVal paperRatio As Single, ByVal pathRatio As Single,
                      ByVal inkMap As GreyBitmap, ByVal stride As Integer, ByVal colors() As Color)
        InkMixExt(source, destination, inkMap, stride, colors, New Single() {paperRatio, pathRatio, inkRatio, inkRatio})
    End Sub

    ''' <summary>
    ''' Recolours a page from its ink map, each level (paper, limit, edge, inner) toward its colour by its ratio (0..1).
    ''' </summary>
    Public Sub InkMixExt(ByVal source() As Byte, ByVal destination() As Byte, ByVal inkMap As GreyBitmap, ByVal stride As Integer, ByVal colors() As Color, ByVal ratios() As Single)
        Buffer.BlockCopy(source, 0, destination, 0, Math.Min(source.Length, destination.Length))
        If IsNothing(inkMap) Then Exit Sub
        For y As Integer = 0 To inkMap.height - 1
            Dim p As Integer = y * stride
            For x As Integer = 0 To inkMap.width - 1
                If p + 2 >= destination.Length Then Exit Sub
                Dim slot As Integer
                Select Case inkMap(x, y) And 7
                    Case 0 : slot = 0
                    Case 1 : slot = 1
                    Case 2, 3 : slot = 2
                    Case Else : slot = 3
                End Select
                Dim ratio As Single = ratios(slot)
                If ratio <> 0 Then
                    destination(p) = imgKernels.Clip(CInt(source(p) + (CInt(colors(slot).B) - source(p)) * ratio))
                    destination(p + 1) = imgKernels.Clip(CInt(source(p + 1) + (CInt(colors(slot).G) - source(p + 1)) * ratio))
                    destination(p + 2) = imgKernels.Clip(CInt(source(p + 2) + (CInt(colors(slot).R) - source(p + 2)) * ratio))
                End If
                p += 3
            Next
        Next
    End Sub
End Module

''' <summary>A band of ink found in a vertical strip of the page (a piece of a written line).</summary>
Public Class scriptedLineGeometryItem
    Public start As Point
    Public height As Integer
    Public affectedToLine As Integer
    Public highlight As Integer
    Public linkedToNext As Boolean
    Public linkedToPrevious As Boolean
    Public doNotLink As Boolean
End Class

''' <summary>A written line : its bands from left to right.</summary>
Public Class oneScriptedLineItem
    Public markers() As scriptedLineGeometryItem
    Public lineId As Integer
End Class

''' <summary>
''' Band-pass of a sampled signal : a short causal gaussian mean minus a long one. Positive while
''' the signal rises above its recent level, negative after.
''' </summary>
Public Class TimeFilterGaussBandPassClass
    Private Const SHORTSIGMA As Double = 2
    Private Const LONGSIGMA As Double = 10
    Private ReadOnly shortKernel() As Double
    Private ReadOnly longKernel() As Double
    Private ReadOnly history() As Integer
    Private count As Integer
    Private position As Integer

    Public Sub New()
        Dim length As Integer = CInt(3 * LONGSIGMA)
        ReDim shortKernel(length - 1), longKernel(length - 1), history(length - 1)
        For lag As Integer = 0 To length - 1
            shortKernel(lag) = Math.Exp(-lag * lag / (2 * SHORTSIGMA * SHORTSIGMA))
            longKernel(lag) = Math.Exp(-lag * lag / (2 * LONGSIGMA * LONGSIGMA))
        Next
    End Sub

    Public Sub reset()
        count = 0
        position = 0
    End Sub

    Public Function filter(ByVal sample As Integer) As Integer
        history(position) = sample
        position = (position + 1) Mod history.Length
        count = Math.Min(count + 1, history.Length)
        Dim shortSum As Double = 0, shortWeight As Double = 0, longSum As Double = 0, longWeight As Double = 0
        For lag As Integer = 0 To count - 1
            Dim v As Integer = history((position - 1 - lag + history.Length) Mod history.Length)
            shortSum += shortKernel(lag) * v : shortWeight += shortKernel(lag)
            longSum += longKernel(lag) * v : longWeight += longKernel(lag)
        Next
        Return CInt(shortSum / shortWeight - longSum / longWeight)
    End Function
End Class

''' <summary>
''' How well a band (next) continues the written line of another band (ref) : vertical offset in
''' line heights, likeness of heights, ink between the two and strips skipped.
''' </summary>
Public Class InkSegmentsHeuristic
    Public heuristic As Single
    Public rawDistanceHeuristic As Single
    Public nextAddress As Point
    Public refSegment As scriptedLineGeometryItem
    Public nextSegment As scriptedLineGeometryItem

    Private ReadOnly slices()() As scriptedLineGeometryItem
    Private ReadOnly map As GreyBitmap
    Private ReadOnly lines() As oneScriptedLineItem

    Public Sub New(ByVal subSlices()() As scriptedLineGeometryItem, ByVal inkMap As GreyBitmap, ByVal scriptedLines() As oneScriptedLineItem)
        slices = subSlices
        map = inkMap
        lines = scriptedLines
    End Sub

    ''' <summary>
    ''' Scores the pair (slice, item) ref -> next. previous, when given, is the band before ref on its
    ''' line : the line's slope then predicts where next should be. trace writes the terms to the console.
    ''' </summary>
    Public Sub ComputeHeuristic(ByVal refAddress As Point, ByVal nextAddressWanted As Point, ByVal previous As scriptedLineGeometryItem, ByVal trace As Boolean)
        refSegment = GetSegment(refAddress)
        nextSegment = GetSegment(nextAddressWanted)
        nextAddress = nextAddressWanted
        heuristic = 0
        rawDistanceHeuristic = Single.MaxValue
        If IsNothing(refSegment) Or IsNothing(nextSegment) Then Exit Sub

        Dim refCentre As Single = refSegment.start.Y + refSegment.height / 2.0F
        Dim nextCentre As Single = nextSegment.start.Y + nextSegment.height / 2.0F
        Dim expected As Single = refCentre
        If Not IsNothing(previous) AndAlso refSegment.start.X <> previous.start.X Then
            Dim slope As Single = (refCentre - (previous.start.Y + previous.height / 2.0F)) / (refSegment.start.X - previous.start.X)
            expected += slope * (nextSegment.start.X - refSegment.start.X)
        End If
        Dim lineHeight As Single = Math.Max(1, refSegment.height)
        rawDistanceHeuristic = Math.Abs(nextCentre - expected) / lineHeight

        Dim heightLikeness As Single = CSng(Math.Min(refSegment.height, nextSegment.height) / Math.Max(1, Math.Max(refSegment.height, nextSegment.height)))
        Dim stripGap As Integer = Math.Max(1, Math.Abs(nextAddressWanted.X - refAddress.X))

        ' Share of the columns between the two centres that hold ink near the joining line
        Dim inkShare As Single = 0
        Dim x0 As Integer = Math.Min(refSegment.start.X, nextSegment.start.X), x1 As Integer = Math.Max(refSegment.start.X, nextSegment.start.X)
        If Not IsNothing(map) AndAlso x1 > x0 Then
            Dim inked As Integer = 0
            Dim halfBand As Integer = Math.Max(1, CInt(lineHeight / 4))
            For x As Integer = x0 To x1
                Dim t As Single = (x - refSegment.start.X) / CSng(nextSegment.start.X - refSegment.start.X)
                Dim yc As Integer = CInt(refCentre + (nextCentre - refCentre) * t)
                For y As Integer = yc - halfBand To yc + halfBand
                    If (map.GetGreyLevel(x, y) And 6) <> 0 Then inked += 1 : Exit For
                Next
            Next
            inkShare = inked / CSng(x1 - x0 + 1)
        End If

        heuristic = heightLikeness * (0.5F + 0.5F * inkShare) / ((1 + rawDistanceHeuristic) * stripGap)
        ' A band already on another written line cannot continue this one
        If nextSegment.affectedToLine <> 0 AndAlso nextSegment.affectedToLine <> refSegment.affectedToLine AndAlso LineHolds(nextSegment.affectedToLine, nextSegment) Then heuristic = 0

        If trace Then
            Console.WriteLine("Heuristic " & refAddress.ToString & " -> " & nextAddressWanted.ToString & " distance=" & rawDistanceHeuristic &
                              " heights=" & heightLikeness & " ink=" & inkShare & " gap=" & stripGap & " => " & heuristic)
        End If
    End Sub

    ''' <summary>Clears the highlight of every band.</summary>
    Public Sub MarkersResetHighLight()
        If IsNothing(slices) Then Exit Sub
        For Each slice As scriptedLineGeometryItem() In slices
            If Not IsNothing(slice) Then
                For Each segment As scriptedLineGeometryItem In slice
                    If Not IsNothing(segment) Then segment.highlight = 0
                Next
            End If
        Next
    End Sub

    Private Function GetSegment(ByVal address As Point) As scriptedLineGeometryItem
        If IsNothing(slices) OrElse address.X < 0 OrElse address.X > UBound(slices) Then Return Nothing
        If IsNothing(slices(address.X)) OrElse address.Y < 0 OrElse address.Y > UBound(slices(address.X)) Then Return Nothing
        Return slices(address.X)(address.Y)
    End Function

    Private Function LineHolds(ByVal lineId As Integer, ByVal segment As scriptedLineGeometryItem) As Boolean
        If IsNothing(lines) OrElse lineId < 1 OrElse lineId - 1 > UBound(lines) OrElse IsNothing(lines(lineId - 1)) Then Return False
        If IsNothing(lines(lineId - 1).markers) Then Return False
        Return Array.IndexOf(lines(lineId - 1).markers, segment) >= 0
    End Function
End Class
