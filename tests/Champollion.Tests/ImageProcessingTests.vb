Imports System.Drawing.Imaging
Imports System.Web.Script.Serialization
Imports Champollion

Public Class ImageProcessingTests

    ' Image buffer as the program holds it : 24 bits, B G R, rows of stride bytes
    Private Shared Function Pixels(ByVal picture As Bitmap, ByRef stride As Integer) As Byte()
        ' Format24bppRgb converts to 3 bytes per pixel in B, G, R order. Each row is padded up to
        ' a multiple of 4 bytes, so a width of 3 gives 9 data bytes and a stride of 12.
        Dim data As BitmapData = picture.LockBits(New Rectangle(0, 0, picture.Width, picture.Height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
        stride = data.Stride
        ' The buffer covers the padding bytes of every row.
        Dim buffer(data.Stride * picture.Height - 1) As Byte
        Runtime.InteropServices.Marshal.Copy(data.Scan0, buffer, 0, buffer.Length)
        picture.UnlockBits(data)
        Return buffer
    End Function

    ' One row of grey pixels, and parameters sized for it
    Private Shared Function GreyRow(ByVal levels() As Integer, ByRef settings As ImgProcessParameters) As Byte()
        Dim picture As New Bitmap(levels.Length, 1)
        For x As Integer = 0 To levels.Length - 1
            picture.SetPixel(x, 0, Color.FromArgb(levels(x), levels(x), levels(x)))
        Next
        ' The ByRef stride argument writes the locked stride straight into settings.stride.
        settings = New ImgProcessParameters With {.imgWidth = levels.Length, .imgHeight = 1}
        Return Pixels(picture, settings.stride)
    End Function

    Private Shared Function Level(ByVal buffer() As Byte, ByVal x As Integer, Optional ByVal y As Integer = 0, Optional ByVal stride As Integer = 0) As Integer()
        ' The offset is y × stride + 3x. The bytes come back as R, G, B, reversed from the B, G, R
        ' storage. The default stride of 0 only works for row 0.
        Dim p As Integer = y * stride + x * 3
        Return {buffer(p + 2), buffer(p + 1), buffer(p)}
    End Function

    <UIFact>
    Public Sub LuminosityOffsetMovesLevelsAndClips()
        Dim settings As ImgProcessParameters = Nothing
        ' Bytes 0, 3 and 6 are the first byte of each of the three grey pixels, so all three
        ' channels hold the same level.
        Dim source() As Byte = GreyRow({10, 100, 240}, settings)
        Dim result(source.Length - 1) As Byte
        settings.luminosityValue = 30
        settings.LuminosityApply(source, result)
        ' Adding 30 gives 40 and 130, and 240 + 30 = 270 is clipped to 255.
        Assert.Equal({40, 130, 255}, {result(0), result(3), result(6)}.Select(Function(b) CInt(b)).ToArray())
        settings.luminosityValue = -30
        settings.LuminosityApply(source, result)
        ' Taking away 30 gives 10 − 30 = −20, which is clipped to 0, along with 70 and 210.
        Assert.Equal({0, 70, 210}, {result(0), result(3), result(6)}.Select(Function(b) CInt(b)).ToArray())
    End Sub

    <UIFact>
    Public Sub ContrastMapsThroughItsLawAndInverts()
        Dim settings As ImgProcessParameters = Nothing
        Dim source() As Byte = GreyRow({0, 100, 255}, settings)
        Dim result(source.Length - 1) As Byte
        For i As Integer = 0 To 255
            ' The law maps each level i to i \ 2 + 10, so 0 maps to 10, 100 to 60 and 255 to 137.
            settings.contrastLaw(i) = CByte(i \ 2 + 10)
        Next
        settings.ContrastApply(source, result)
        Assert.Equal({10, 60, 137}, {result(0), result(3), result(6)}.Select(Function(b) CInt(b)).ToArray())
        settings.videoInvert = True
        settings.ContrastApply(source, result)
        ' With inversion, each output is 255 minus the mapped level: 245, 195 and 118.
        Assert.Equal({245, 195, 118}, {result(0), result(3), result(6)}.Select(Function(b) CInt(b)).ToArray())
    End Sub

    <UIFact>
    Public Sub ContrastRebuildsItsLawFromChangedSettings()
        ' The ink preview sets a law and a value and applies it without building the law itself
        Dim settings As ImgProcessParameters = Nothing
        Dim source() As Byte = GreyRow({64, 128}, settings)
        Dim result(source.Length - 1) As Byte
        settings.contrastSingleLaw = 1
        settings.contrastSingleValue = 50
        ' The law table is never filled here, so ContrastApply has to build it from
        ' contrastSingleLaw and contrastSingleValue. The expected levels are that law's output.
        settings.ContrastApply(source, result)
        Assert.Equal({128, 181}, {result(0), result(3)}.Select(Function(b) CInt(b)).ToArray())
    End Sub

    <UIFact>
    Public Sub SaturationZeroTurnsColoursGrey()
        Dim picture As New Bitmap(1, 1)
        picture.SetPixel(0, 0, Color.FromArgb(200, 100, 30))
        Dim settings As New ImgProcessParameters With {.imgWidth = 1, .imgHeight = 1, .chrominanceValue = 0}
        Dim source() As Byte = Pixels(picture, settings.stride)
        ' The same buffer is passed as both source and result, so the change is made in place.
        settings.ChrominanceApply(source, source)
        ' 110 is the mean of 200, 100 and 30.
        Assert.Equal({110, 110, 110}, Level(source, 0))
    End Sub

    <UIFact>
    Public Sub ZonesEvenOutAShadedPage()
        Dim levels(39) As Integer
        For x As Integer = 0 To 39
            ' The left 20 pixels are at level 80 and the right 20 at level 200.
            levels(x) = If(x < 20, 80, 200)
        Next
        Dim settings As ImgProcessParameters = Nothing
        Dim source() As Byte = GreyRow(levels, settings)
        settings.autoExposureHZones = 2
        settings.autoExposureVZones = 1
        settings.autoExposureLumValue = 100
        settings.autoExposureContrast = False
        settings.ContrastByZones(source, source, False)
        ' With two zones across, both ends come out at 140, which is the row's mean: (20 × 80 + 20
        ' × 200) / 40.
        Assert.Equal(140, Level(source, 0)(0))
        Assert.Equal(140, Level(source, 39)(0))
    End Sub

    <UIFact>
    Public Sub SmoothingRemovesADotAndKeepsAnEdge()
        Dim levels() As Integer = {200, 200, 20, 200, 200, 50, 50, 50}
        Dim settings As ImgProcessParameters = Nothing
        Dim source() As Byte = GreyRow(levels, settings)
        Dim result(source.Length - 1) As Byte
        ' With filtering off, pixel 2 (byte 6) keeps its dark level of 20.
        settings.FilterApply(source, result, False)
        Assert.Equal(20, CInt(result(6)))
        settings.filterEnable = True
        settings.FilterApply(source, result, False)
        ' With the filter on, the single 20 between 200s becomes 200. The step from 200 down to 50
        ' between pixels 4 and 5 stays sharp.
        Assert.Equal({200, 200, 200, 50, 50, 50}, {2, 3, 4, 5, 6, 7}.Select(Function(x) CInt(result(x * 3))).ToArray())
    End Sub

    <UIFact>
    Public Sub HistogramCountsTheDrawnPixels()
        Dim picture As New Bitmap(10, 2)
        Using gr As Graphics = Graphics.FromImage(picture)
            gr.Clear(Color.FromArgb(0, 0, 255))
        End Using
        For x As Integer = 0 To 5
            ' Six pixels on the top row are redrawn, and the other 14 of the 20 pixels stay blue.
            picture.SetPixel(x, 0, Color.FromArgb(90, 120, 0))
        Next
        Dim stride As Integer
        Dim buffer() As Byte = Pixels(picture, stride)
        Dim colours As New histoParam With {.showRed = True, .showGreen = True, .showBlue = True}
        ' ComputeHistogram fills the shared Reds, Greens and Blues arrays. The value it returns,
        ' 14, equals the tallest bin.
        Assert.Equal(14, ComputeHistogram(buffer, 2, 10, stride, colours))
        Assert.Equal({6, 14}, {Reds(90), Reds(0)})
        Assert.Equal({6, 14}, {Greens(120), Greens(0)})
        Assert.Equal({6, 14}, {Blues(0), Blues(255)})
        Assert.Equal(14, ComputeHistogram(buffer, 2, 10, stride, New histoParam With {.showGrey = True}))
        ' In grey mode the levels go into Reds: 70 is the mean of (90, 120, 0) and 85 is the mean
        ' of (0, 0, 255).
        Assert.Equal({6, 14}, {Reds(70), Reds(85)})
    End Sub

    <UIFact>
    Public Sub InkMapMarksStrokesNotPaper()
        Dim picture As New Bitmap(120, 60)
        Using gr As Graphics = Graphics.FromImage(picture)
            gr.Clear(Color.FromArgb(225, 215, 190))
            Using pen As New Pen(Color.FromArgb(40, 30, 25), 4)
                gr.DrawLine(pen, 10, 20, 100, 20)
                ' A 4-pixel-wide horizontal stroke at y = 20 and a vertical stroke at x = 30 cross
                ' at (30, 20).
                gr.DrawLine(pen, 30, 10, 30, 50)
            End Using
        End Using
        Dim stride As Integer
        Dim buffer() As Byte = Pixels(picture, stride)
        ' As frmMain.InkMapProcessLaunch fills the parameters from the defaults
        Dim p() As Integer = INKESTIMATORDEFAULT
        ' The thresholds are 100 minus the stored values. Both top-hat sizes take p(15). The
        ' pre-filter uses p(4) only when p(3) is not 0.
        Dim process As New InkLocationParameters With {
            .byZoneAutoSet = p(5), .byZoneLum = p(6), .byZoneCtr = p(7), .byZoneHCount = p(8), .byZoneVCount = p(9),
            .tresholdIn = 100 - p(1), .tresholdOut = 100 - p(2), .maxInkLength = p(10), .topHatFilter = p(11),
            .topHatHeight = p(15), .topHatWidth = p(15), .topHatExcludeZone = p(12), .preFilter = If(p(3) <> 0, p(4), 0),
            .sourceImage = New GreyBitmap(120, 60, buffer, stride), .inkMap = New GreyBitmap(120, 60),
            .normGradient = New GreyBitmap(120, 60), .argGradient = New GreyBitmap(120, 60)}
        InkMapEstimator(process, False)
        For y As Integer = 0 To 59
            ' Mask 6 tests bits 2 and 4. Along column 60 and row 40, the map must mark exactly the
            ' pixels whose red level is below 100.
            Assert.Equal(picture.GetPixel(60, y).R < 100, (process.inkMap(60, y) And 6) <> 0)
        Next
        For x As Integer = 0 To 119
            Assert.Equal(picture.GetPixel(x, 40).R < 100, (process.inkMap(x, 40) And 6) <> 0)
        Next
        ' The crossing point holds exactly 4, and paper pixels away from the strokes hold 0.
        Assert.Equal(4, process.inkMap(30, 20))
        Assert.Equal(0, process.inkMap(80, 45))
        Assert.Equal(0, process.inkMap(5, 5))
        ' Recolouring : the strokes take the ink colour, the paper keeps its own
        Dim mixed(buffer.Length - 1) As Byte
        InkMixExt(buffer, mixed, process.inkMap, stride, {Color.White, Color.Red, Color.Red, Color.Blue}, {0, 0, 1, 1})
        ' The crossing pixel, marked 4, comes out pure blue, while a paper pixel marked 0 keeps
        ' its source bytes.
        Assert.Equal({0, 0, 255}, Level(mixed, 30, 20, stride))
        Assert.Equal(Level(buffer, 80, 45, stride), Level(mixed, 80, 45, stride))
    End Sub

    <UIFact>
    Public Sub TopHatFindsStrokesOnShadedPaper()
        ' Paper darkening from left to right : only the local paper level tells the ink apart
        Dim picture As New Bitmap(120, 40)
        For x As Integer = 0 To 119
            For y As Integer = 0 To 39
                ' The paper falls from 240 at x = 0 to 121 at x = 119. The stroke at x = 0 is 80,
                ' which is darker than the paper at the right edge, so one fixed level cannot
                ' split them.
                Dim paper As Integer = 240 - x
                picture.SetPixel(x, y, If(y >= 18 And y < 22, Color.FromArgb(paper \ 3, paper \ 3, paper \ 3), Color.FromArgb(paper, paper, paper)))
            Next
        Next
        Dim stride As Integer
        Dim buffer() As Byte = Pixels(picture, stride)
        ' The 15×15 top-hat window is wider than the 4-row stroke, so it measures the local paper
        ' level around the stroke.
        Dim process As New InkLocationParameters With {.tresholdIn = 70, .tresholdOut = 85, .topHatFilter = 1, .topHatWidth = 15, .topHatHeight = 15,
            .sourceImage = New GreyBitmap(120, 40, buffer, stride), .inkMap = New GreyBitmap(120, 40),
            .normGradient = New GreyBitmap(120, 40), .argGradient = New GreyBitmap(120, 40)}
        InkMapEstimator(process, False)
        For x As Integer = 0 To 119
            ' Every column must mark row 20, inside the stroke, and leave row 5, on the paper,
            ' unmarked.
            Assert.NotEqual(0, process.inkMap(x, 20) And 6)
            Assert.Equal(0, process.inkMap(x, 5))
        Next
    End Sub

    <UIFact>
    Public Sub PresetReadsBackTheSameSettings()
        Dim settings As New ImgProcessParameters With {
            .contrastMode = 1, .contrastStepMode = 2, .luminosityValue = -24, .videoInvert = True, .chromaScale = 2,
            .filterType = 5, .effectRatio = 0.75F, .shadeEnlightRefColor = Color.FromArgb(200, 100, 30),
            .inkMixInkPlainColor = Color.FromArgb(12, 34, 56), .inkMixExtended = True, .inkMixInkBorderlLevel = 40}
        settings.usrContrast.PointAdd(100, 180)
        ' The second chroma entry is left as Nothing, so the round trip has to carry an empty item
        ' too.
        settings.chromaValues = {New ImgProcessParameters.chromaItem With {.r = 1, .g = 2, .b = 3}, Nothing}
        BuildContrastLaw(settings, settings.contrastSingleValue)
        Dim text As String = settings.Serialize()

        ' As frmSettingsManager reads a .set file
        Dim serializer As New JavaScriptSerializer
        ' The text is read twice. The colours come through the wrapper's toColor and are copied
        ' onto the parameters one by one, for all six colour fields.
        Dim imgParams As ImgProcessParameters = serializer.Deserialize(Of ImgProcessParameters)(text)
        Dim imgParamsWrapper As ImgProcessParametersWrapper = serializer.Deserialize(Of ImgProcessParametersWrapper)(text)
        imgParams.shadeEnlightRefColor = imgParamsWrapper.shadeEnlightRefColor.toColor
        imgParams.shadeEnLightEnlightColor = imgParamsWrapper.shadeEnLightEnlightColor.toColor
        imgParams.inkMixPaperColor = imgParamsWrapper.inkMixPaperColor.toColor
        imgParams.inkMixInkBoundaryColor = imgParamsWrapper.inkMixInkBoundaryColor.toColor
        imgParams.inkMixInkBorderColor = imgParamsWrapper.inkMixInkBorderColor.toColor
        imgParams.inkMixInkPlainColor = imgParamsWrapper.inkMixInkPlainColor.toColor

        ' Serializing again must give back exactly the same text.
        Assert.Equal(text, imgParams.Serialize())
        Assert.Equal(Color.FromArgb(12, 34, 56).ToArgb, imgParams.inkMixInkPlainColor.ToArgb)
        Assert.Equal(180, imgParams.usrContrast.points(1).top)

        ' The "no settings" row of the settings manager reads the neutral settings
        Dim neutral As New ImgProcessParameters
        ' The curve name is cleared so that the neutral settings match the stored resource text.
        neutral.usrContrast.name = ""
        Assert.Equal(neutral.Serialize(), Champollion.My.Resources.Resources.serializedNeutralSettings)
    End Sub
End Class
