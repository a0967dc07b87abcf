Imports System.Web.Script.Serialization

''' <summary>
''' Réglages de traitement d'une image, et contenu d'un préréglage .set (JSON, JavaScriptSerializer).
''' Les tampons traités sont en 24 bits : 3 octets B, V, R par pixel, lignes de stride octets.
''' </summary>
Public Class ImgProcessParameters

    ' Essential tab trackbars
    Public trbCombinedContrast As Integer = 0
    Public trbLumOffset As Integer = 0
    Public trbFilter As Integer = 0

    ' Contrast : mode 0 = single law, mode 1 = by steps (usrContrast)
    Public contrastMode As Integer = 0
    ' 0 linear, 1 gamma, 2 asymptotic, 3 narrow band, 4 inverse narrow band
    Public contrastSingleLaw As Integer = 0
    Public contrastSingleValue As Integer = 0
    Public contrastBandWidth As Integer = 50
    ' Steps shape : 0 steps, 1 lines, 2 curves
    Public contrastStepMode As Integer = 0
    Public advancedContrasts As Boolean = False
    Public contrastLaw(255) As Byte
    Public usrContrast As userContrast

    ' Light and colours. luminosityValue is added to each level; chrominanceValue is the
    ' saturation in 64ths (64 unchanged, 0 grey); chromaScale > -1 paints grey levels with chromaValues.
    Public luminosityValue As Integer = 0
    Public videoInvert As Boolean = False
    Public chrominanceValue As Integer = 64
    Public chromaScale As Integer = -1
    Public chromaValues() As chromaItem

    ' Auto exposure by zones : LumValue in % of the luminosity gap, CtrValue in tenths of the contrast gap
    Public autoExposureByZones As Boolean = False
    Public autoExposureHZones As Integer = 4
    Public autoExposureVZones As Integer = 4
    Public autoExposureLumValue As Integer = 45
    Public autoExposureCtrValue As Integer = 3
    Public autoExposureLuminosity As Boolean = True
    Public autoExposureContrast As Boolean = True

    ' Filters : type as cmbFilterChoice (0 median smoothing, 1 adaptive average, 2-4 sharpness 1-3,
    ' 5 thin ink, 6 thicken ink), 8 gaussian smoothing ; effectRatio mixes the result with the source (0..1)
    Public filterEnable As Boolean = False
    Public filterType As Integer = 0
    Public filterPasses As Integer = 1
    Public filterSelectivity As Integer = 50
    Public filterSize As Integer = 3
    Public effectRatio As Single = 1

    ' Shade enlight : mode 1 by colour, else by grey ; transition 0 smooth, else strict
    Public shadeEnlightEnable As Boolean = False
    Public shadeEnlightMode As Integer = 0
    Public shadeEnlightTransition As Integer = 0
    Public shadeEnlightRefColor As Color = Color.FromArgb(255, 255, 255)
    Public shadeEnLightEnlightColor As Color = Color.FromArgb(255, 255, 0)
    Public shadeEnLightSelectivity As Integer = 50

    ' Ink mix (levels in %)
    Public inkMixExtended As Boolean = False
    Public inkMixPaperColor As Color = Color.FromArgb(255, 255, 255)
    Public inkMixInkBoundaryColor As Color = Color.FromArgb(192, 192, 192)
    Public inkMixInkBorderColor As Color = Color.FromArgb(128, 128, 128)
    Public inkMixInkPlainColor As Color = Color.FromArgb(0, 0, 0)
    Public inkMixPaperLevel As Integer = 0
    Public inkMixInkBoundaryLevel As Integer = 0
    Public inkMixInkBorderlLevel As Integer = 0
    Public inkMixInkPlainLevel As Integer = 0

    ' Current image, not part of a preset
    <ScriptIgnore> Public imgWidth As Integer
    <ScriptIgnore> Public imgHeight As Integer
    <ScriptIgnore> Public stride As Integer
    <ScriptIgnore> Public aborted As Boolean = False
    <ScriptIgnore> Public ctrBusy As Boolean = False

    ' DO-FLAG : the contrast settings contrastLaw was built from ; ContrastApply rebuilds it when they differ
    Friend lawKey As String = ""

    Public Class chromaItem
        Public r As Integer
        Public g As Integer
        Public b As Integer
    End Class

    Public Sub New()
        usrContrast = New userContrast(apiMessages_188)
        BuildContrastLaw(Me, contrastSingleValue)
    End Sub

    Public Function clone() As ImgProcessParameters
        Dim copy As ImgProcessParameters = DirectCast(Me.MemberwiseClone(), ImgProcessParameters)
        If Not IsNothing(contrastLaw) Then copy.contrastLaw = DirectCast(contrastLaw.Clone(), Byte())
        If Not IsNothing(usrContrast) Then copy.usrContrast = usrContrast.clone()
        If Not IsNothing(chromaValues) Then copy.chromaValues = DirectCast(chromaValues.Clone(), chromaItem())
        Return copy
    End Function

    ''' <summary>
    ''' Forgets which settings the law was built from (the next ContrastApply rebuilds it) and clears the abort.
    ''' </summary>
    Public Sub FlagsReset()
        lawKey = ""
        aborted = False
    End Sub

    Public Function Serialize() As String
        Return New JavaScriptSerializer().Serialize(Me)
    End Function

    Friend Function ContrastKey(ByVal contrastValue As Integer) As String
        Dim key As String = contrastMode & "/" & contrastSingleLaw & "/" & contrastValue & "/" & contrastBandWidth & "/" & contrastStepMode
        If contrastMode <> 0 AndAlso Not IsNothing(usrContrast) Then
            For i As Integer = 0 To usrContrast.pointCount
                key &= "/" & usrContrast.points(i).left & ":" & usrContrast.points(i).top
            Next
        End If
        Return key
    End Function

    ''' <summary>
    ''' Saturation (chrominanceValue / 64 around the grey of each pixel) or false colours, then shade enlight.
    ''' </summary>
    Public Sub ChrominanceApply(ByVal source() As Byte, ByVal destination() As Byte)
        Dim refGrey As Integer = (CInt(shadeEnlightRefColor.R) + shadeEnlightRefColor.G + shadeEnlightRefColor.B) \ 3
        ' Selectivity 100 keeps only the reference shade, 0 takes everything within 128 levels.
        Dim tolerance As Single = (101 - shadeEnLightSelectivity) * 1.28F
        Dim usePalette As Boolean = chromaScale > -1 AndAlso Not IsNothing(chromaValues)

        For y As Integer = 0 To imgHeight - 1
            If aborted Then Exit Sub
            Dim p As Integer = y * stride
            For x As Integer = 0 To imgWidth - 1
                Dim b As Integer = source(p), g As Integer = source(p + 1), r As Integer = source(p + 2)
                Dim grey As Integer = (b + g + r) \ 3
                If usePalette AndAlso grey <= UBound(chromaValues) AndAlso Not IsNothing(chromaValues(grey)) Then
                    r = chromaValues(grey).r : g = chromaValues(grey).g : b = chromaValues(grey).b
                ElseIf chrominanceValue <> 64 Then
                    r = grey + ((r - grey) * chrominanceValue) \ 64
                    g = grey + ((g - grey) * chrominanceValue) \ 64
                    b = grey + ((b - grey) * chrominanceValue) \ 64
                End If
                If shadeEnlightEnable Then
                    Dim distance As Single
                    If shadeEnlightMode = 1 Then
                        distance = CSng(Math.Sqrt(((r - shadeEnlightRefColor.R) ^ 2 + (g - shadeEnlightRefColor.G) ^ 2 + (b - shadeEnlightRefColor.B) ^ 2) / 3))
                    Else
                        distance = Math.Abs((r + g + b) \ 3 - refGrey)
                    End If
                    Dim weight As Single = 0
                    If shadeEnlightTransition = 0 Then
                        weight = Math.Max(0, 1 - distance / tolerance)
                    ElseIf distance <= tolerance Then
                        weight = 1
                    End If
                    If weight > 0 Then
                        r = CInt(r + (shadeEnLightEnlightColor.R - r) * weight)
                        g = CInt(g + (shadeEnLightEnlightColor.G - g) * weight)
                        b = CInt(b + (shadeEnLightEnlightColor.B - b) * weight)
                    End If
                End If
                destination(p) = imgKernels.Clip(b)
                destination(p + 1) = imgKernels.Clip(g)
                destination(p + 2) = imgKernels.Clip(r)
                p += 3
            Next
        Next
    End Sub

    ''' <summary>Adds luminosityValue to each level, clipped to 0..255.</summary>
    Public Sub LuminosityApply(ByVal source() As Byte, ByVal destination() As Byte)
        Dim law(255) As Byte
        For i As Integer = 0 To 255
            law(i) = imgKernels.Clip(i + luminosityValue)
        Next
        imgKernels.MapBytes(source, destination, law, imgWidth, imgHeight, stride, Me)
    End Sub

    ''' <summary>
    ''' Maps each level through contrastLaw (inverted when videoInvert). The law is rebuilt first when
    ''' the contrast settings changed since it was built.
    ''' </summary>
    Public Sub ContrastApply(ByVal source() As Byte, ByVal destination() As Byte)
        ctrBusy = True
        Try
            If lawKey <> ContrastKey(contrastSingleValue) Then BuildContrastLaw(Me, contrastSingleValue)
            Dim law(255) As Byte
            For i As Integer = 0 To 255
                law(i) = If(videoInvert, CByte(255 - contrastLaw(i)), contrastLaw(i))
            Next
            imgKernels.MapBytes(source, destination, law, imgWidth, imgHeight, stride, Me)
        Finally
            ctrBusy = False
        End Try
    End Sub

    ''' <summary>
    ''' Auto exposure by zones : evens out the luminosity and / or the contrast of the
    ''' autoExposureHZones x autoExposureVZones zones, blended from zone to zone. reportProgress hands
    ''' the progress to the main window's image worker.
    ''' </summary>
    Public Sub ContrastByZones(ByVal source() As Byte, ByVal destination() As Byte, ByVal reportProgress As Boolean)
        Dim lum As Single = If(autoExposureLuminosity, autoExposureLumValue / 100.0F, 0)
        Dim ctr As Single = If(autoExposureContrast, autoExposureCtrValue / 10.0F, 0)
        imgKernels.ZoneExposure(source, destination, imgWidth, imgHeight, stride, 3, autoExposureHZones, autoExposureVZones, lum, ctr, Me, reportProgress)
    End Sub

    ''' <summary>
    ''' filterPasses passes of filterType on the three channels, then mixed with the source by
    ''' effectRatio. reportProgress hands the progress to the main window's image worker.
    ''' </summary>
    Public Sub FilterApply(ByVal source() As Byte, ByVal destination() As Byte, ByVal reportProgress As Boolean)
        Dim work() As Byte = DirectCast(source.Clone(), Byte())
        If filterEnable Then
            Dim result() As Byte = DirectCast(source.Clone(), Byte())
            For pass As Integer = 1 To Math.Max(1, filterPasses)
                For channel As Integer = 0 To 2
                    If aborted Then Exit Sub
                    imgKernels.PlaneFilter(work, result, imgWidth, imgHeight, stride, 3, channel, filterType, filterSize, filterSelectivity)
                    If reportProgress Then imgKernels.Progress(100 * ((pass - 1) * 3 + channel + 1) \ (Math.Max(1, filterPasses) * 3))
                Next
                Dim swap() As Byte = work : work = result : result = swap
            Next
            If effectRatio < 1 Then
                For i As Integer = 0 To work.Length - 1
                    work(i) = imgKernels.Clip(CInt(source(i) + (CInt(work(i)) - source(i)) * effectRatio))
                Next
            End If
        End If
        Buffer.BlockCopy(work, 0, destination, 0, Math.Min(work.Length, destination.Length))
    End Sub
End Class

''' <summary>
''' Second reading of a preset : the JSON serializer cannot set a Color, so the six colours are
''' read here as plain A, R, G, B members.
''' </summary>
Public Class ImgProcessParametersWrapper
    Public shadeEnlightRefColor As colorWrapper
    Public shadeEnLightEnlightColor As colorWrapper
    Public inkMixPaperColor As colorWrapper
    Public inkMixInkBoundaryColor As colorWrapper
    Public inkMixInkBorderColor As colorWrapper
    Public inkMixInkPlainColor As colorWrapper

    Public Class colorWrapper
        Public A As Integer = 255
        Public R As Integer
        Public G As Integer
        Public B As Integer

        Public Function toColor() As Color
            Return Color.FromArgb(A, R, G, B)
        End Function
    End Class
End Class

''' <summary>
''' User contrast curve : points sorted by left (input level), top is the output level.
''' The first and the last point are the ends ; pointCount is the index of the last point.
''' </summary>
Public Class userContrast
    Public name As String
    Public pointCount As Integer
    Public points() As contrastPoint

    Public Class contrastPoint
        Public left As Integer
        Public top As Integer
    End Class

    Public Sub New()
        Me.New("")
    End Sub

    Public Sub New(ByVal curveName As String)
        name = curveName
        points = {New contrastPoint With {.left = 0, .top = 0}, New contrastPoint With {.left = 255, .top = 255}}
        pointCount = 1
    End Sub

    Public Function clone() As userContrast
        Dim copy As New userContrast(name)
        copy.pointCount = pointCount
        ReDim copy.points(UBound(points))
        For i As Integer = 0 To UBound(points)
            copy.points(i) = New contrastPoint With {.left = points(i).left, .top = points(i).top}
        Next
        Return copy
    End Function

    ''' <summary>Index of the point whose handle holds (x, y) in curve coordinates, -1 when none.</summary>
    Public Function GetRectangleAt(ByVal x As Integer, ByVal y As Integer) As Integer
        Dim found As Integer = -1
        Dim best As Integer = Integer.MaxValue
        For i As Integer = 0 To pointCount
            Dim dx As Integer = Math.Abs(x - points(i).left), dy As Integer = Math.Abs(y - points(i).top)
            If dx <= 5 AndAlso dy <= 5 AndAlso dx + dy < best Then
                best = dx + dy
                found = i
            End If
        Next
        Return found
    End Function

    ''' <summary>Inserts a point at its place in the left order.</summary>
    Public Sub PointAdd(ByVal x As Integer, ByVal y As Integer)
        Dim index As Integer = 1
        While index < pointCount AndAlso points(index).left <= x
            index += 1
        End While
        Dim newPoints(pointCount + 1) As contrastPoint
        Array.Copy(points, newPoints, index)
        newPoints(index) = New contrastPoint With {.left = x, .top = y}
        Array.Copy(points, index, newPoints, index + 1, pointCount + 1 - index)
        points = newPoints
        pointCount += 1
    End Sub

    ''' <summary>Removes an inner point ; the two ends stay.</summary>
    Public Sub PointDelete(ByVal index As Integer)
        If index < 1 Or index >= pointCount Then Exit Sub
        Dim newPoints(pointCount - 1) As contrastPoint
        Array.Copy(points, newPoints, index)
        Array.Copy(points, index + 1, newPoints, index, pointCount - index)
        points = newPoints
        pointCount -= 1
    End Sub

    ''' <summary>Moves an inner point back to its place in the left order and returns its new index.</summary>
    Public Function PointUpdate(ByVal index As Integer) As Integer
        While index > 1 AndAlso points(index).left < points(index - 1).left
            Dim swap As contrastPoint = points(index) : points(index) = points(index - 1) : points(index - 1) = swap
            index -= 1
        End While
        While index < pointCount - 1 AndAlso points(index).left > points(index + 1).left
            Dim swap As contrastPoint = points(index) : points(index) = points(index + 1) : points(index + 1) = swap
            index += 1
        End While
        Return index
    End Function
End Class
