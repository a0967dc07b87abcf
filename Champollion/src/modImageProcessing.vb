Imports System.Drawing.Imaging

''' <summary>Réglages d'affichage d'un histogramme.</summary>
Public Class histoParam
    ''' <summary>
    ''' When set, BarHeight scales each bar by log(1 + count) / log(1 + maxCount) instead of count /
    ''' maxCount, so small counts stay visible next to a tall peak.
    ''' </summary>
    Public logDisplay As Boolean
    ''' <summary>
    ''' In colour mode ComputeHistogram lets only the flagged series set the maximum; if all three
    ''' colour flags are cleared, every series counts toward it.
    ''' </summary>
    Public showRed As Boolean
    Public showGreen As Boolean
    Public showBlue As Boolean
    ''' <summary>
    ''' Switches both ComputeHistogram and DisplayHistogram to grey mode, where the grey-level
    ''' counts are stored in Reds and Greens and Blues come back all zero.
    ''' </summary>
    Public showGrey As Boolean
End Class

''' <summary>Une demande d'histogramme pour le BackgroundWorker (la suivante attend dans nextProcess).</summary>
Public Class histoProcess
    Public histogramIsBusy As Boolean
    Public height As Integer
    Public width As Integer
    ''' <summary>
    ''' Byte length of one pixel row, which may exceed width * 3; ComputeHistogram starts each row
    ''' at y * stride.
    ''' </summary>
    Public stride As Integer
    Public chanel As Integer
    Public thisHistoMax As Integer
    Public imgBuffer() As Byte
    Public thisPanel As PictureBox
    Public otherPanel As PictureBox
    Public dParam As histoParam
    Public nextProcess As histoProcess
End Class

Partial Module modMain

    ' Histograms : the last computed one, and the copies kept for the pre / post panels
    Public Reds(255) As Integer
    ''' <summary>
    ''' ComputeHistogram replaces Reds, Greens and Blues with new arrays rather than filling them in
    ''' place, so an array reference taken before the call keeps the old counts.
    ''' </summary>
    Public Greens(255) As Integer
    Public Blues(255) As Integer
    Public PreReds(255) As Integer
    Public PreGreens(255) As Integer
    Public PreBlues(255) As Integer
    Public PostReds(255) As Integer
    Public PostGreens(255) As Integer
    Public PostBlues(255) As Integer
    Public currentHistoProcess As New histoProcess

    ' Undo / redo of the image settings
    Public imgProcessHistory As List(Of ImgProcessParameters)
    Public imgProcessHistoryIndex As Integer = 0
    Public imgProcessUndoRedo As Boolean = False

    ' Shade enlight reference colour as picked, before it is shown in grey
    Public shadeEnlightTrueRefColor As Color = Color.White

    ''' <summary>
    ''' Fills contrastLaw from the contrast settings : the single law with contrastValue, or the user
    ''' curve drawn as steps, lines or curves.
    ''' </summary>
    Public Sub BuildContrastLaw(ByRef imgProcess As ImgProcessParameters, ByVal contrastValue As Integer)
        ' Holds unclipped Single values, so the formulas may go below 0 or above 255; they are
        ' clipped only when copied into contrastLaw at the end.
        Dim law(255) As Single
        Dim i As Integer

        ' Mode 0 picks a formula by contrastSingleLaw, with contrastValue as its strength v; any
        ' other mode interpolates the user curve points.
        If imgProcess.contrastMode = 0 Then
            Dim v As Single = contrastValue
            For i = 0 To 255
                Select Case imgProcess.contrastSingleLaw
                    Case 1 ' gamma : darker below 0, lighter above
                        ' The exponent 2^(-v/50) is 1 at v = 0, which gives the identity. At i =
                        ' 128, v = 50 gives exponent 0.5 and about 180.7, while v = -50 gives
                        ' exponent 2 and about 64.3. Levels 0 and 255 never move.
                        law(i) = CSng(255 * (i / 255) ^ (2 ^ (-v / 50)))
                    Case 2 ' asymptotic : lifts (or, below 0, holds down) the shades
                        Dim a As Double = v / 10
                        ' At a = 0 the formula would be 0 / 0; the identity is its limit. With v =
                        ' 10 (a = 1), i = 128 maps to 255 * 0.3947 / 0.6321, about 159, and 0 and
                        ' 255 stay fixed.
                        If Math.Abs(a) < 0.001 Then
                            law(i) = i
                        Else
                            law(i) = CSng(255 * (1 - Math.Exp(-a * i / 255)) / (1 - Math.Exp(-a)))
                        End If
                    Case 3, 4 ' narrow band : the band around 128 + value takes the whole scale
                        ' The band runs from 128 + v - width / 2 to 128 + v + width / 2 and is
                        ' stretched onto 0..255. With contrastBandWidth 0 and v 0, the band is
                        ' 120..136 and i = 128 gives 127.5. Levels outside the band leave 0..255
                        ' and are clipped later.
                        Dim width As Single = 16 + 2.4F * imgProcess.contrastBandWidth
                        law(i) = (i - (128 + v - width / 2)) * 255 / width
                        If imgProcess.contrastSingleLaw = 4 Then law(i) = 255 - law(i)
                    Case Else ' linear, around the middle level
                        ' The slope is 1 + v / 50 above 0 and 1 + v / 100 below. For example, v =
                        ' 50 doubles the distance to 128, so i = 200 gives 272, clipped to 255,
                        ' and v = -100 flattens every level to 128.
                        law(i) = 128 + (i - 128) * If(v >= 0, 1 + v / 50, 1 + v / 100)
                End Select
            Next
        Else
            ' Points are read from index 0 through pointCount, so pointCount is the index of the
            ' last point, and the points must be ordered by left.
            Dim pts() As userContrast.contrastPoint = imgProcess.usrContrast.points
            Dim last As Integer = imgProcess.usrContrast.pointCount
            Dim k As Integer = 0
            For i = 0 To 255
                ' Moves k forward until pts(k) is the last point whose left is at most i. Because
                ' i only grows, k never goes back, and the whole pass is linear.
                While k < last AndAlso pts(k + 1).left <= i
                    k += 1
                End While
                ' Levels left of the first point take its top, and levels at or beyond the last
                ' point take the last top, so the law is flat outside the drawn points.
                If i < pts(0).left Then
                    law(i) = pts(0).top
                ElseIf k = last Then
                    law(i) = pts(last).top
                Else
                    ' The span is floored at 1 so two points sharing one left do not divide by
                    ' zero; t runs from 0 to nearly 1 across the segment.
                    Dim span As Single = Math.Max(1, pts(k + 1).left - pts(k).left)
                    Dim t As Single = (i - pts(k).left) / span
                    Select Case imgProcess.contrastStepMode
                        Case 0 ' steps
                            law(i) = pts(k).top
                        Case 1 ' lines
                            law(i) = pts(k).top + (pts(k + 1).top - pts(k).top) * t
                        Case Else ' curves : cubic Hermite, Catmull-Rom slopes
                            ' CurveSlope gives a slope per level, and multiplying by span turns it
                            ' into the tangent the Hermite basis expects in t units. The curve can
                            ' overshoot past 0..255, which the final Clip absorbs.
                            Dim m0 As Single = CurveSlope(pts, k, last) * span
                            Dim m1 As Single = CurveSlope(pts, k + 1, last) * span
                            law(i) = CSng((2 * t ^ 3 - 3 * t ^ 2 + 1) * pts(k).top + (t ^ 3 - 2 * t ^ 2 + t) * m0 +
                                          (-2 * t ^ 3 + 3 * t ^ 2) * pts(k + 1).top + (t ^ 3 - t ^ 2) * m1)
                    End Select
                End If
            Next
        End If

        ' The existing array is reused when it already has 256 entries; otherwise a new one is
        ' allocated.
        If IsNothing(imgProcess.contrastLaw) OrElse imgProcess.contrastLaw.Length <> 256 Then ReDim imgProcess.contrastLaw(255)
        For i = 0 To 255
            imgProcess.contrastLaw(i) = imgKernels.Clip(CInt(law(i)))
        Next
        imgProcess.lawKey = imgProcess.ContrastKey(contrastValue)
    End Sub

    ''' <summary>
    ''' Catmull-Rom slope at point k: the rise between its neighbours k - 1 and k + 1 over their
    ''' horizontal distance, one-sided at the ends. With points (0,0), (128,200), (255,255), the
    ''' slope at point 1 is 255 / 255 = 1.
    ''' </summary>
    Private Function CurveSlope(ByVal pts() As userContrast.contrastPoint, ByVal k As Integer, ByVal last As Integer) As Single
        Dim k0 As Integer = Math.Max(0, k - 1), k1 As Integer = Math.Min(last, k + 1)
        ' The denominator is floored at 1 so neighbours sharing one left do not divide by zero.
        Return CSng((pts(k1).top - pts(k0).top) / Math.Max(1, pts(k1).left - pts(k0).left))
    End Function

    ''' <summary>
    ''' Counts the levels of a 24-bit buffer into Reds, Greens and Blues (in grey mode, the grey levels
    ''' into Reds) and returns the highest count of the shown series.
    ''' </summary>
    Public Function ComputeHistogram(ByVal buffer() As Byte, ByVal height As Integer, ByVal width As Integer, ByVal stride As Integer, ByVal dParam As histoParam) As Integer
        ' Fresh arrays on every call; at the end they replace the module-level ones, so a Nothing
        ' buffer leaves all counts at zero and returns 0.
        Dim r(255) As Integer, g(255) As Integer, b(255) As Integer
        Dim maxCount As Integer = 0
        ' A Nothing dParam means colour mode.
        Dim greyMode As Boolean = Not IsNothing(dParam) AndAlso dParam.showGrey

        If Not IsNothing(buffer) Then
            For y As Integer = 0 To height - 1
                ' Each row starts at y * stride. Pixels take 3 bytes, read as blue, green, red,
                ' the byte order of 24-bit GDI+ bitmaps.
                Dim p As Integer = y * stride
                For x As Integer = 0 To width - 1
                    If greyMode Then
                        ' CInt on the first byte makes the sum an Integer rather than a Byte, so
                        ' 255 + 255 + 255 does not overflow; the grey level is the truncated mean,
                        ' at most 255.
                        r((CInt(buffer(p)) + buffer(p + 1) + buffer(p + 2)) \ 3) += 1
                    Else
                        b(buffer(p)) += 1
                        g(buffer(p + 1)) += 1
                        r(buffer(p + 2)) += 1
                    End If
                    p += 3
                Next
            Next
        End If

        ' anyShown is false only when a colour-mode dParam has all three colour flags cleared; the
        ' three lines below then let every series set the maximum.
        Dim anyShown As Boolean = greyMode OrElse IsNothing(dParam) OrElse dParam.showRed Or dParam.showGreen Or dParam.showBlue
        For i As Integer = 0 To 255
            ' In grey mode only r counts, since it holds the grey levels.
            If greyMode OrElse Not anyShown OrElse dParam.showRed Then maxCount = Math.Max(maxCount, r(i))
            If Not greyMode AndAlso (Not anyShown OrElse dParam.showGreen) Then maxCount = Math.Max(maxCount, g(i))
            If Not greyMode AndAlso (Not anyShown OrElse dParam.showBlue) Then maxCount = Math.Max(maxCount, b(i))
        Next
        Reds = r
        Greens = g
        Blues = b
        ' Becomes the maxCount that DisplayHistogram and BarHeight scale against.
        Return maxCount
    End Function

    ''' <summary>
    ''' Draws Reds, Greens and Blues (grey mode : Reds in grey) one column per level, scaled to maxCount,
    ''' linear or logarithmic.
    ''' </summary>
    Public Sub DisplayHistogram(ByVal thisPanel As PictureBox, ByVal dParam As histoParam, ByVal maxCount As Integer)
        If IsNothing(thisPanel) Then Exit Sub
        ' At least one row, so the bitmap and the pixel array are never empty.
        Dim h As Integer = Math.Max(1, thisPanel.Height)
        Dim histo As New Bitmap(256, h, PixelFormat.Format32bppArgb)
        ' One ARGB Integer per pixel, row-major and 256 columns wide (one column per level),
        ' copied into the bitmap after drawing.
        Dim pixels(256 * h - 1) As Integer
        Dim greyMode As Boolean = dParam.showGrey

        For level As Integer = 0 To 255
            Dim hr As Integer = BarHeight(Reds(level), maxCount, h, dParam.logDisplay)
            Dim hg As Integer = If(greyMode, 0, BarHeight(Greens(level), maxCount, h, dParam.logDisplay))
            Dim hb As Integer = If(greyMode, 0, BarHeight(Blues(level), maxCount, h, dParam.logDisplay))
            For row As Integer = 0 To h - 1
                ' Row 0 is the top, so a bar fills the rows whose distance from the bottom is
                ' below its height.
                Dim fromBottom As Integer = h - 1 - row
                ' Starts from opaque black, and the channels are ORed in, so overlapping bars mix:
                ' red and green give yellow, all three give white.
                Dim c As Integer = &HFF000000
                If greyMode Then
                    If fromBottom < hr Then c = &HFFC0C0C0
                Else
                    If dParam.showRed AndAlso fromBottom < hr Then c = c Or &HFF0000
                    If dParam.showGreen AndAlso fromBottom < hg Then c = c Or &HFF00
                    If dParam.showBlue AndAlso fromBottom < hb Then c = c Or &HFF
                End If
                pixels(row * 256 + level) = c
            Next
        Next

        ' Each row is copied to Scan0 + row * Stride, so the copy follows the bitmap's own row
        ' pitch rather than assuming 1024 bytes.
        Dim data As BitmapData = histo.LockBits(New Rectangle(0, 0, 256, h), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
        For row As Integer = 0 To h - 1
            Runtime.InteropServices.Marshal.Copy(pixels, row * 256, data.Scan0 + row * data.Stride, 256)
        Next
        histo.UnlockBits(data)
        thisPanel.Image = histo
    End Sub

    Private Function BarHeight(ByVal count As Integer, ByVal maxCount As Integer, ByVal h As Integer, ByVal logDisplay As Boolean) As Integer
        ' An empty series (maxCount 0) or an empty level draws no bar.
        If maxCount <= 0 Or count <= 0 Then Return 0
        ' With h = 100, count 9 and maxCount 99, the log scale gives 100 * ln 10 / ln 100 = 50,
        ' while the linear scale below gives 9.
        If logDisplay Then Return CInt(h * Math.Log(1 + count) / Math.Log(1 + maxCount))
        ' CLng keeps h * count from overflowing Integer on large images, for example 300 rows
        ' times 10 million pixels.
        Return CInt(CLng(h) * count / maxCount)
    End Function

    ''' <summary>
    ''' Thumbnail fitted in w x h with the image's proportions (the navigator maps it from its top left corner).
    ''' </summary>
    Public Function DoThumbNail(ByVal source As Image, ByVal w As Integer, ByVal h As Integer) As Image
        If IsNothing(source) Then Return Nothing
        Dim tw As Integer = w, th As Integer = h
        ' A landscape source keeps the full width w and scales the height; otherwise the full
        ' height h is kept. For example, 2000 x 1000 into 200 x 200 gives 200 x 100. Max keeps
        ' each side at least 1 pixel.
        If source.Width > source.Height Then
            th = CInt(Math.Max(1, CLng(h) * source.Height / source.Width))
        Else
            tw = CInt(Math.Max(1, CLng(w) * source.Width / source.Height))
        End If
        Dim thumb As New Bitmap(tw, th)
        Using gr As Graphics = Graphics.FromImage(thumb)
            gr.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            gr.DrawImage(source, 0, 0, tw, th)
        End Using
        Return thumb
    End Function

#Region "Graphic extract"
    ''' <summary>
    ''' The kind of each information field; FieldsInit gives every field one status, in the same
    ''' order as its aliases.
    ''' </summary>
    Public Enum GraphicExtractFieldStatus
        alreadyKnown
        calculated
        mandatory
        fixed
        user
        special_PersonId
        special_Place
        special_date
        special_rtf
    End Enum

    ''' <summary>
    ''' A picked piece of page : image, ink maps, outline and the information fields. A new extract
    ''' gets the standard fields on first use of its field lists.
    ''' </summary>
    Public Structure GraphicExtract
        Public image As Bitmap
        Public offset As Point
        Public clientRectangle As Rectangle
        Public boundaries As List(Of PointF)
        Public inkSource As GreyBitmap
        Public inkWorkSpace As GreyBitmap
        Public serializedDealer As String
        Public serializedPlace As String

        ''' <summary>
        ''' These four lists are parallel, so index i in each describes the same field. They start
        ''' as Nothing, so a default GraphicExtract has no fields until a property is read.
        ''' </summary>
        Private displayNames As List(Of String)
        Private aliases As List(Of String)
        Private contents As List(Of String)
        Private statuses As List(Of GraphicExtractFieldStatus)

        ''' <summary>
        ''' Every property calls FieldsInit first, so whichever list is read first creates all four.
        ''' Copies of the structure made after that hold references to the same List objects.
        ''' </summary>
        Public ReadOnly Property fieldDisplayName As List(Of String)
            Get
                FieldsInit()
                Return displayNames
            End Get
        End Property

        Public ReadOnly Property fieldsAlias As List(Of String)
            Get
                FieldsInit()
                Return aliases
            End Get
        End Property

        Public ReadOnly Property fieldsContent As List(Of String)
            Get
                FieldsInit()
                Return contents
            End Get
        End Property

        Public ReadOnly Property fieldsStatus As List(Of GraphicExtractFieldStatus)
            Get
                FieldsInit()
                Return statuses
            End Get
        End Property

        ' The order is fixed : SetPolygon stamps the pick date in field 14.
        Private Sub FieldsInit()
            ' Runs once; after that every call returns at once.
            If Not IsNothing(aliases) Then Exit Sub
            ' Sixteen fields, PICK_DATE at index 14. Each status below pairs with the alias at the
            ' same index, for example WORD with mandatory and PICK_DATE with calculated.
            aliases = New List(Of String)({"LITTERAL", "LANGUAGE", "WORD", "MODERN", "TRANSLATION", "WRITER", "PICKED_FROM", "DOC_DATE",
                                           "PLACE", "SOURCE_REF", "FOLIO", "VIEW", "DOC_TYPE", "ORIGIN", "PICK_DATE", "GIVEN_BY"})
            statuses = New List(Of GraphicExtractFieldStatus)({GraphicExtractFieldStatus.special_rtf, GraphicExtractFieldStatus.user,
                GraphicExtractFieldStatus.mandatory, GraphicExtractFieldStatus.user, GraphicExtractFieldStatus.user,
                GraphicExtractFieldStatus.special_PersonId, GraphicExtractFieldStatus.alreadyKnown, GraphicExtractFieldStatus.special_date,
                GraphicExtractFieldStatus.special_Place, GraphicExtractFieldStatus.alreadyKnown, GraphicExtractFieldStatus.alreadyKnown,
                GraphicExtractFieldStatus.alreadyKnown, GraphicExtractFieldStatus.alreadyKnown, GraphicExtractFieldStatus.alreadyKnown,
                GraphicExtractFieldStatus.calculated, GraphicExtractFieldStatus.fixed})
            ' Display names and contents are sized from aliases.Count, so all four lists have 16
            ' entries, starting as empty strings.
            displayNames = New List(Of String)
            contents = New List(Of String)
            For i As Integer = 0 To aliases.Count - 1
                displayNames.Add("")
                contents.Add("")
            Next
        End Sub
    End Structure
#End Region

#Region "Maths"
    Public Function GetDistancePointFromPoint(ByVal a As PointF, ByVal b As PointF) As Single
        Return CSng(Math.Sqrt((a.X - b.X) ^ 2 + (a.Y - b.Y) ^ 2))
    End Function

    ''' <summary>Distance from p to the segment [a, b].</summary>
    Public Function GetDistancePointFromSegment(ByVal a As PointF, ByVal b As PointF, ByVal p As PointF) As Single
        ' Projects p onto the line through a and b and clamps the parameter t to [0, 1], so points
        ' past an end measure to that end. For a = (0,0), b = (10,0) and p = (15,5), t = 1.5
        ' becomes 1 and the distance is about 7.07; p = (5,3) gives 3.
        Dim dx As Double = b.X - a.X, dy As Double = b.Y - a.Y
        Dim lengthSquared As Double = dx * dx + dy * dy
        ' A segment of zero length is a point.
        If lengthSquared = 0 Then Return GetDistancePointFromPoint(a, p)
        Dim t As Double = Math.Max(0, Math.Min(1, ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / lengthSquared))
        Return GetDistancePointFromPoint(New PointF(CSng(a.X + t * dx), CSng(a.Y + t * dy)), p)
    End Function

    ''' <summary>
    ''' Real roots of c4 x^4 + c3 x^3 + c2 x^2 + c1 x + c0 = 0 (Ferrari), in increasing order.
    ''' </summary>
    Public Function FerrariSolve(ByVal c4 As Double, ByVal c3 As Double, ByVal c2 As Double, ByVal c1 As Double, ByVal c0 As Double) As List(Of Double)
        ' A double root appears twice, because QuadraticSolve adds both signs even when its
        ' discriminant is 0.
        Dim roots As New List(Of Double)
        ' A zero leading coefficient drops to the cubic, which itself drops to the quadratic when
        ' c3 is also 0.
        If c4 = 0 Then
            roots = CubicSolve(c3, c2, c1, c0)
        Else
            ' Dividing by c4 makes the quartic monic, so the shift below removes its cubic term.
            Dim b As Double = c3 / c4, c As Double = c2 / c4, d As Double = c1 / c4, e As Double = c0 / c4
            ' x = y - b/4 : y^4 + p y^2 + q y + r = 0
            Dim p As Double = c - 3 * b * b / 8
            Dim q As Double = d - b * c / 2 + b ^ 3 / 8
            Dim r As Double = e - b * d / 4 + b * b * c / 16 - 3 * b ^ 4 / 256
            Dim ys As New List(Of Double)
            ' When q is near zero the quartic is a quadratic in z = y^2, and each z >= 0 gives
            ' plus and minus its square root. For x^4 - 5x^2 + 4, z = 4 and 1 give -2, -1, 1, 2.
            If Math.Abs(q) < 0.000000000001 Then
                For Each z As Double In QuadraticSolve(1, p, r)
                    If z >= 0 Then ys.Add(Math.Sqrt(z)) : ys.Add(-Math.Sqrt(z))
                Next
            Else
                ' Resolvent cubic 8m^3 + 8p m^2 + (2p^2 - 8r) m - q^2 = 0 has a positive root
                Dim m As Double = CubicSolve(8, 8 * p, 2 * p * p - 8 * r, -q * q).Max()
                Dim s As Double = Math.Sqrt(2 * m)
                ' The depressed quartic splits into two quadratics in y with middle terms -s and
                ' +s; each adds 0 or 2 real roots.
                ys.AddRange(QuadraticSolve(1, -s, p / 2 + m + q / (2 * s)))
                ys.AddRange(QuadraticSolve(1, s, p / 2 + m - q / (2 * s)))
            End If
            For Each y As Double In ys
                ' Undoes the shift x = y - b/4.
                roots.Add(y - b / 4)
            Next
        End If
        roots.Sort()
        Return roots
    End Function

    ''' <summary>
    ''' With a = 0 it solves the linear equation, and returns nothing when b is also 0.
    ''' </summary>
    Private Function QuadraticSolve(ByVal a As Double, ByVal b As Double, ByVal c As Double) As List(Of Double)
        Dim roots As New List(Of Double)
        If a = 0 Then
            If b <> 0 Then roots.Add(-c / b)
            Return roots
        End If
        Dim delta As Double = b * b - 4 * a * c
        ' A negative discriminant gives no real root; a zero one gives two equal entries.
        If delta >= 0 Then
            roots.Add((-b + Math.Sqrt(delta)) / (2 * a))
            roots.Add((-b - Math.Sqrt(delta)) / (2 * a))
        End If
        Return roots
    End Function

    Private Function CubicSolve(ByVal a As Double, ByVal b As Double, ByVal c As Double, ByVal d As Double) As List(Of Double)
        If a = 0 Then Return QuadraticSolve(b, c, d)
        Dim roots As New List(Of Double)
        b /= a : c /= a : d /= a
        ' x = t - b/3 : t^3 + p t + q = 0
        Dim p As Double = c - b * b / 3
        Dim q As Double = 2 * b ^ 3 / 27 - b * c / 3 + d
        Dim delta As Double = (q / 2) ^ 2 + (p / 3) ^ 3
        ' One real root (Cardano). The cube roots keep their sign by hand, because a negative base
        ' raised to 1/3 gives NaN in .NET.
        If delta > 0 Then
            Dim u As Double = Math.Sign(-q / 2 + Math.Sqrt(delta)) * Math.Abs(-q / 2 + Math.Sqrt(delta)) ^ (1 / 3)
            Dim v As Double = Math.Sign(-q / 2 - Math.Sqrt(delta)) * Math.Abs(-q / 2 - Math.Sqrt(delta)) ^ (1 / 3)
            roots.Add(u + v - b / 3)
        ElseIf p = 0 Then
            roots.Add(-b / 3)
        Else
            ' Three real roots, found by the trigonometric method. The Acos argument is clamped to
            ' [-1, 1] against rounding. For t^3 - 3t, radius 2 and angle pi/6 give sqrt 3, 0 and
            ' -sqrt 3.
            Dim radius As Double = 2 * Math.Sqrt(-p / 3)
            Dim angle As Double = Math.Acos(Math.Max(-1, Math.Min(1, 3 * q / (p * radius)))) / 3
            For k As Integer = 0 To 2
                roots.Add(radius * Math.Cos(angle - 2 * Math.PI * k / 3) - b / 3)
            Next
        End If
        Return roots
    End Function
#End Region

End Module

''' <summary>
''' Calculs par pixel communs aux réglages d'image et à l'estimation de l'encre. Une couche est lue
''' à l'octet offset de chaque pixel de bpp octets, lignes de stride octets.
''' </summary>
Friend NotInheritable Class imgKernels

    ''' <summary>
    ''' Hands a percentage to the main window's image worker (frmMain.ImgProcessProgressUpdate : the
    ''' settings routines run on that worker). Nothing happens without the window.
    ''' </summary>
    Public Shared Sub Progress(ByVal percent As Integer)
        ' Finds the open form by its name in Application.OpenForms; TryCast yields Nothing if it
        ' is missing or of another type.
        Dim host As frmMain = TryCast(Application.OpenForms("frmMain"), frmMain)
        If Not IsNothing(host) Then host.ImgProcessProgressUpdate(percent)
    End Sub

    Public Shared Function Clip(ByVal value As Integer) As Byte
        If value < 0 Then Return 0
        If value > 255 Then Return 255
        Return CByte(value)
    End Function

    ''' <summary>Maps every byte of the pixel rows through law.</summary>
    Public Shared Sub MapBytes(ByVal source() As Byte, ByVal destination() As Byte, ByVal law() As Byte, ByVal w As Integer, ByVal h As Integer, ByVal stride As Integer, ByVal owner As ImgProcessParameters)
        ' Only the first w * 3 bytes of each row are mapped, so row padding in the destination is
        ' left untouched. owner is read directly and must not be Nothing; an abort is checked once
        ' per row.
        For y As Integer = 0 To h - 1
            If owner.aborted Then Exit Sub
            Dim p As Integer = y * stride
            For k As Integer = p To p + w * 3 - 1
                destination(k) = law(source(k))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Evens out the zones of an image : each zone's grey mean is moved toward the page mean by lum
    ''' (0..1) and its spread toward the page spread by ctr (0..1), blended between zone centres.
    ''' </summary>
    Public Shared Sub ZoneExposure(ByVal source() As Byte, ByVal destination() As Byte, ByVal w As Integer, ByVal h As Integer, ByVal stride As Integer, ByVal bpp As Integer,
                                   ByVal hZones As Integer, ByVal vZones As Integer, ByVal lum As Single, ByVal ctr As Single,
                                   Optional ByVal owner As ImgProcessParameters = Nothing, Optional ByVal reportProgress As Boolean = False)
        ' Zone counts stay between 1 and the pixel count of that side, so every zone covers at
        ' least one row or column.
        hZones = Math.Max(1, Math.Min(hZones, w))
        vZones = Math.Max(1, Math.Min(vZones, h))
        Dim sums(hZones - 1, vZones - 1) As Double, squares(hZones - 1, vZones - 1) As Double, counts(hZones - 1, vZones - 1) As Integer
        Dim total As Double = 0, totalSquares As Double = 0

        For y As Integer = 0 To h - 1
            ' y * vZones \ h gives a zone row from 0 to vZones - 1, and CLng avoids overflow. With
            ' h = 1000 and vZones = 4, y = 249 falls in zone 0 and y = 250 in zone 1.
            Dim j As Integer = CInt(CLng(y) * vZones \ h)
            Dim p As Integer = y * stride
            For x As Integer = 0 To w - 1
                Dim i As Integer = CInt(CLng(x) * hZones \ w)
                Dim level As Integer = Grey(source, p, bpp)
                sums(i, j) += level : squares(i, j) += level * level : counts(i, j) += 1
                total += level : totalSquares += level * level
                p += bpp
            Next
        Next
        ' Floored at 1 so an empty image does not divide by zero.
        Dim n As Double = Math.Max(1, CDbl(w) * h)
        Dim pageMean As Double = total / n
        ' The variance is taken as mean of squares minus squared mean, clamped at 0 against
        ' rounding before the square root.
        Dim pageSpread As Double = Math.Sqrt(Math.Max(0, totalSquares / n - pageMean * pageMean))

        Dim means(hZones - 1, vZones - 1) As Single, offsets(hZones - 1, vZones - 1) As Single, gains(hZones - 1, vZones - 1) As Single
        For i As Integer = 0 To hZones - 1
            For j As Integer = 0 To vZones - 1
                ' A zone with no pixels is treated as having one, so its statistics stay finite.
                Dim count As Integer = Math.Max(1, counts(i, j))
                Dim mean As Double = sums(i, j) / count
                Dim spread As Double = Math.Sqrt(Math.Max(0, squares(i, j) / count - mean * mean))
                means(i, j) = CSng(mean)
                ' With page mean 150, zone mean 100 and lum 0.5, the zone is raised by 25.
                offsets(i, j) = CSng((pageMean - mean) * lum)
                ' The zone spread is floored at 1, and the gain is clamped to 0.25..4. With page
                ' spread 40, zone spread 20 and ctr 1 the gain is 2; with ctr 0 it is 1.
                gains(i, j) = CSng(Math.Max(0.25, Math.Min(4, 1 + (pageSpread / Math.Max(1, spread) - 1) * ctr)))
            Next
        Next

        Dim zw As Single = CSng(w / hZones), zh As Single = CSng(h / vZones)
        For y As Integer = 0 To h - 1
            If Not IsNothing(owner) AndAlso owner.aborted Then Exit Sub
            ' Progress is reported every 64 rows, as the percent of rows done.
            If reportProgress AndAlso y Mod 64 = 0 Then Progress(CInt(CLng(100) * y \ h))
            ' Maps the row to a zone coordinate where zone centres fall on integers, clamped at
            ' both ends, so rows beyond the first or last centre take the edge zone's values. With
            ' zh = 250, y = 125 gives about 0 and y = 375 about 1.
            Dim fy As Single = Math.Max(0, Math.Min(vZones - 1, (y + 0.5F) / zh - 0.5F))
            Dim j0 As Integer = CInt(Math.Floor(fy)), j1 As Integer = Math.Min(vZones - 1, j0 + 1)
            Dim ty As Single = fy - j0
            Dim p As Integer = y * stride
            For x As Integer = 0 To w - 1
                Dim fx As Single = Math.Max(0, Math.Min(hZones - 1, (x + 0.5F) / zw - 0.5F))
                Dim i0 As Integer = CInt(Math.Floor(fx)), i1 As Integer = Math.Min(hZones - 1, i0 + 1)
                Dim tx As Single = fx - i0
                ' Each statistic is blended bilinearly from the four nearest zone centres, so no
                ' step shows at zone borders.
                Dim mean As Single = Blend(means, i0, i1, j0, j1, tx, ty)
                Dim offset As Single = Blend(offsets, i0, i1, j0, j1, tx, ty)
                Dim gain As Single = Blend(gains, i0, i1, j0, j1, tx, ty)
                For c As Integer = 0 To bpp - 1
                    ' Every byte of the pixel uses the same grey-based mean, offset and gain. With
                    ' mean 100, offset 25, gain 2 and a byte of 110, the result is 100 + 25 + 20 =
                    ' 145.
                    destination(p + c) = Clip(CInt(mean + offset + (source(p + c) - mean) * gain))
                Next
                p += bpp
            Next
        Next
    End Sub

    ''' <summary>
    ''' Interpolates along i by tx in the two zone rows j0 and j1, then between those results by ty.
    ''' </summary>
    Private Shared Function Blend(ByVal values(,) As Single, ByVal i0 As Integer, ByVal i1 As Integer, ByVal j0 As Integer, ByVal j1 As Integer, ByVal tx As Single, ByVal ty As Single) As Single
        Dim top As Single = values(i0, j0) + (values(i1, j0) - values(i0, j0)) * tx
        Dim bottom As Single = values(i0, j1) + (values(i1, j1) - values(i0, j1)) * tx
        Return top + (bottom - top) * ty
    End Function

    ''' <summary>
    ''' With bpp 1 the byte is the level; otherwise the truncated mean of the first three bytes is
    ''' used, and any fourth byte is ignored.
    ''' </summary>
    Public Shared Function Grey(ByVal buffer() As Byte, ByVal p As Integer, ByVal bpp As Integer) As Integer
        If bpp = 1 Then Return buffer(p)
        Return (CInt(buffer(p)) + buffer(p + 1) + buffer(p + 2)) \ 3
    End Function

    ''' <summary>
    ''' One filter pass on one channel. Types : 0 median smoothing, 1 adaptive average (neighbours within
    ''' selectivity levels), 2-4 sharpness (each level goes to the nearer of its 3x3, 5x5, 7x7 minimum
    ''' and maximum), 5 thin the ink (lightest of the window), 6 thicken the ink (darkest), 8 gaussian
    ''' smoothing ; any other type copies. Windows are size pixels wide, borders repeated.
    ''' </summary>
    Public Shared Sub PlaneFilter(ByVal input() As Byte, ByVal output() As Byte, ByVal w As Integer, ByVal h As Integer, ByVal stride As Integer, ByVal bpp As Integer, ByVal offset As Integer,
                                  ByVal filterType As Integer, ByVal size As Integer, ByVal selectivity As Integer)
        ' The radius is at least 1, so size 0 to 3 gives a 3 x 3 window and size 5 gives 5 x 5.
        Dim radius As Integer = Math.Max(1, size \ 2)
        Dim x As Integer, y As Integer
        Select Case filterType
            Case 0
                ' Running histogram median (Huang) along each row
                Dim half As Integer = ((2 * radius + 1) * (2 * radius + 1)) \ 2
                For y = 0 To h - 1
                    Dim histo(255) As Integer
                    For dy As Integer = -radius To radius
                        For dx As Integer = -radius To radius
                            ' The first window of the row is built by clamped reads, so columns
                            ' left of 0 repeat column 0.
                            histo(At(input, dx, y + dy, w, h, stride, bpp, offset)) += 1
                        Next
                    Next
                    ' below counts the window values strictly less than median. Starting at 0 with
                    ' 0 below keeps that true for each row.
                    Dim median As Integer = 0, below As Integer = 0
                    For x = 0 To w - 1
                        If x > 0 Then
                            For dy As Integer = -radius To radius
                                ' Sliding one column right removes column x - radius - 1 and adds
                                ' column x + radius; below is adjusted for each value that leaves
                                ' or enters under the current median.
                                Dim gone As Integer = At(input, x - radius - 1, y + dy, w, h, stride, bpp, offset)
                                Dim come As Integer = At(input, x + radius, y + dy, w, h, stride, bpp, offset)
                                histo(gone) -= 1
                                If gone < median Then below -= 1
                                histo(come) += 1
                                If come < median Then below += 1
                            Next
                        End If
                        ' The two loops end with below <= half < below + histo(median), so median
                        ' is the (half + 1)th smallest value. For a window of 1..9 it settles on 5
                        ' with 4 below.
                        While below > half
                            median -= 1
                            below -= histo(median)
                        End While
                        While below + histo(median) <= half
                            below += histo(median)
                            median += 1
                        End While
                        output(Index(x, y, stride, bpp, offset)) = CByte(median)
                    Next
                Next
            Case 1
                For y = 0 To h - 1
                    For x = 0 To w - 1
                        ' Averages only the neighbours within selectivity of the centre; the
                        ' centre always qualifies, so count is never 0. With centre 100 and
                        ' selectivity 10, 95 and 108 count but 150 does not.
                        Dim centre As Integer = input(Index(x, y, stride, bpp, offset))
                        Dim acc As Integer = 0, count As Integer = 0
                        For dy As Integer = -radius To radius
                            For dx As Integer = -radius To radius
                                Dim v As Integer = At(input, x + dx, y + dy, w, h, stride, bpp, offset)
                                If Math.Abs(v - centre) <= selectivity Then acc += v : count += 1
                            Next
                        Next
                        output(Index(x, y, stride, bpp, offset)) = CByte(acc \ count)
                    Next
                Next
            Case 2, 3, 4
                ' Types 2, 3 and 4 give windows of 3, 5 and 7; size is not used here.
                Dim window As Integer = 2 * (filterType - 1) + 1
                ' The channel is packed into a w x h plane so RectMinMax can run on it with stride
                ' w, bpp 1 and offset 0.
                Dim plane(w * h - 1) As Byte, lows(w * h - 1) As Byte, highs(w * h - 1) As Byte
                For y = 0 To h - 1
                    For x = 0 To w - 1
                        plane(y * w + x) = input(Index(x, y, stride, bpp, offset))
                    Next
                Next
                RectMinMax(plane, lows, w, h, w, 1, 0, window, window, False)
                RectMinMax(plane, highs, w, h, w, 1, 0, window, window, True)
                For k As Integer = 0 To plane.Length - 1
                    Dim centre As Integer = plane(k)
                    ' Ties go to the maximum. With low 20 and high 200, centre 100 becomes 20, and
                    ' centre 110, at equal distance, becomes 200.
                    output(Index(k Mod w, k \ w, stride, bpp, offset)) = If(centre - lows(k) < highs(k) - centre, lows(k), highs(k))
                Next
            Case 5, 6
                ' Type 5 takes the window maximum, the lightest level, and type 6 the minimum; the
                ' window is size by size, at least 1.
                RectMinMax(input, output, w, h, stride, bpp, offset, Math.Max(1, size), Math.Max(1, size), filterType = 5)
            Case 8
                ' Sigma is size / 3, at least 0.5. Size 6 gives radius 3 and sigma 2; dividing by
                ' kernelSum makes the weights add up to 1.
                Dim sigma As Double = Math.Max(0.5, size / 3.0)
                Dim kernel(2 * radius) As Single
                Dim kernelSum As Single = 0
                For k As Integer = -radius To radius
                    kernel(k + radius) = CSng(Math.Exp(-k * k / (2 * sigma * sigma)))
                    kernelSum += kernel(k + radius)
                Next
                ' Separable blur: a horizontal pass into Single values, then a vertical pass that
                ' clamps rows the same way At clamps coordinates.
                Dim temp(w * h - 1) As Single
                For y = 0 To h - 1
                    For x = 0 To w - 1
                        Dim acc As Single = 0
                        For k As Integer = -radius To radius
                            acc += kernel(k + radius) * At(input, x + k, y, w, h, stride, bpp, offset)
                        Next
                        temp(y * w + x) = acc / kernelSum
                    Next
                Next
                For y = 0 To h - 1
                    For x = 0 To w - 1
                        Dim acc As Single = 0
                        For k As Integer = -radius To radius
                            acc += kernel(k + radius) * temp(Math.Min(h - 1, Math.Max(0, y + k)) * w + x)
                        Next
                        output(Index(x, y, stride, bpp, offset)) = Clip(CInt(acc / kernelSum))
                    Next
                Next
            Case Else
                For y = 0 To h - 1
                    For x = 0 To w - 1
                        output(Index(x, y, stride, bpp, offset)) = input(Index(x, y, stride, bpp, offset))
                    Next
                Next
        End Select
    End Sub

    ' Level at (x, y), the nearest border pixel outside the plane
    Private Shared Function At(ByVal input() As Byte, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal stride As Integer, ByVal bpp As Integer, ByVal offset As Integer) As Integer
        ' Coordinates are clamped, so x = -2 reads column 0 and y = h + 1 reads the last row.
        Return input(Index(Math.Min(w - 1, Math.Max(0, x)), Math.Min(h - 1, Math.Max(0, y)), stride, bpp, offset))
    End Function

    ''' <summary>Max (dilate : thins dark ink) or min (thickens it) of a channel over a kw x kh window.</summary>
    Public Shared Sub RectMinMax(ByVal input() As Byte, ByVal output() As Byte, ByVal w As Integer, ByVal h As Integer, ByVal stride As Integer, ByVal bpp As Integer, ByVal offset As Integer,
                                 ByVal kw As Integer, ByVal kh As Integer, ByVal dilate As Boolean)
        ' Separable: a row pass into temp, then a column pass into output. All reads of input
        ' finish before output is written, so both may be the same array.
        Dim temp(w * h - 1) As Byte
        For y As Integer = 0 To h - 1
            For x As Integer = 0 To w - 1
                ' Each window starts from the neutral value for its operation: 0 for max, 255 for
                ' min.
                Dim best As Integer = If(dilate, 0, 255)
                ' The window reaches (kw - 1) \ 2 pixels left and kw \ 2 right, 1 and 1 for kw = 3
                ' and 1 and 2 for kw = 4, and is cut at the borders rather than repeated.
                For k As Integer = Math.Max(0, x - (kw - 1) \ 2) To Math.Min(w - 1, x + kw \ 2)
                    Dim v As Integer = input(Index(k, y, stride, bpp, offset))
                    best = If(dilate, Math.Max(best, v), Math.Min(best, v))
                Next
                temp(y * w + x) = CByte(best)
            Next
        Next
        For y As Integer = 0 To h - 1
            For x As Integer = 0 To w - 1
                Dim best As Integer = If(dilate, 0, 255)
                For k As Integer = Math.Max(0, y - (kh - 1) \ 2) To Math.Min(h - 1, y + kh \ 2)
                    best = If(dilate, Math.Max(best, temp(k * w + x)), Math.Min(best, temp(k * w + x)))
                Next
                output(Index(x, y, stride, bpp, offset)) = CByte(best)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Byte index of the channel at offset within pixel (x, y).
    ''' </summary>
    Private Shared Function Index(ByVal x As Integer, ByVal y As Integer, ByVal stride As Integer, ByVal bpp As Integer, ByVal offset As Integer) As Integer
        Return y * stride + x * bpp + offset
    End Function
End Class
