Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' Zoomable, scrollable image view (pnlMain, pnlCompare, the graphic pick and the PDF preview).
''' The image is kept as 24-bit pixels: originalImageCache holds the pixels as loaded (BGR, stride
''' bytes a row) and the displayed image can be replaced from a processed copy of that buffer.
''' Zoom mode 0 fits the whole image in the view, centred; mode 1 uses the ratio given by
''' SetZoomRatio, the image starting at the view's top left and scrolled by GetViewArea.
''' Pointer events carry the image point under the pointer (tE), with tEF its fractional value.
''' </summary>
Public Class mediaView

    Public Enum ZoomAreaMethod
        fit = 0         ' whole image in the view
        absolute = 1    ' ratio set by hand, scrolled
    End Enum

    ''' <summary>Shown part of the zoomed image, in zoomed pixels.</summary>
    Public Structure RectPoint
        Public topLeft As Point
        Public bottomRight As Point
        Public fullSize As Point
    End Structure

    Public Event MouseHovered(e As MouseEventArgs, tE As Point)
    Public Event UsrMouseDown(e As MouseEventArgs, tE As Point)
    Public Event UsrMouseUp(e As MouseEventArgs, tE As Point)
    Public Event UsrMouseWheel(e As MouseEventArgs)
    Public Event PanelScrolled()
    Public Event ZoomChanged()
    Public Event Refreshed()
    Public Event DraggedFile(fileName As String)

    ''' <summary>Pixels as loaded, 3 bytes a pixel (blue, green, red), stride bytes a row.</summary>
    Public originalImageCache() As Byte
    Public stride As Integer

    ''' <summary>When False, a left drag no longer scrolls the image (markers, selector, picking).</summary>
    Public scrollEnabled As Boolean = True
    ''' <summary>When True, no scroll bar is shown; the image still scrolls by dragging.</summary>
    Public Property HideScrollBars As Boolean
        Get
            Return noBars
        End Get
        Set(value As Boolean)
            noBars = value
            LayoutView()
        End Set
    End Property
    ''' <summary>When True, the events give the pointer in view coordinates instead of image ones.</summary>
    Public Property SingleCoordinates As Boolean = False

    Private displayedImage As Bitmap
    Private noBars As Boolean = False
    Private mode As ZoomAreaMethod = ZoomAreaMethod.fit
    Private manualRatio As Single = 1
    Private viewArea As Point                   ' scroll position, in zoomed pixels
    Private pointerF As PointF                  ' last pointer position in the image
    Private dragging As Boolean = False
    Private dragOrigin As Point
    Private dragView As Point
    Private pressHandled As Boolean = False

    Public Sub New()
        InitializeComponent()
        LayoutView()
    End Sub

#Region "Image"
    ''' <summary>Shows a copy of the bitmap, which becomes the original pixels.</summary>
    Public Sub SetImageFromBitmap(thisBitmap As Image)
        SetImage(thisBitmap, True)
    End Sub

    ''' <summary>Loads an image file without keeping it open, so it can be saved over later.</summary>
    Public Sub SecuredSetImageFromFileName(fileName As String)
        LoadFile(fileName, True)
    End Sub

    ''' <summary>As SecuredSetImageFromFileName, for a view that only shows the image (no pixel cache).</summary>
    Public Sub SecuredDisplayImageFromFileName(fileName As String)
        LoadFile(fileName, False)
    End Sub

    Private Sub LoadFile(fileName As String, withCache As Boolean)
        Try
            Using ms As New MemoryStream(File.ReadAllBytes(fileName)), img As Image = Image.FromStream(ms)
                SetImage(img, withCache)
            End Using
        Catch ex As Exception
            ChpExt.ChpExtUtils.LogAddEntry("mediaView: cannot load " & fileName & ": " & ex.Message, 1)
            EraseImage()
        End Try
    End Sub

    Private Sub SetImage(source As Image, withCache As Boolean)
        Dim newImage As New Bitmap(source.Width, source.Height, PixelFormat.Format24bppRgb)
        Using g As Graphics = Graphics.FromImage(newImage)
            g.Clear(Color.White)
            g.DrawImage(source, 0, 0, source.Width, source.Height)
        End Using
        If displayedImage IsNot Nothing Then displayedImage.Dispose()
        displayedImage = newImage
        Dim data As BitmapData = newImage.LockBits(New Rectangle(0, 0, newImage.Width, newImage.Height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
        stride = data.Stride
        If withCache Then
            ReDim originalImageCache(stride * newImage.Height - 1)
            Marshal.Copy(data.Scan0, originalImageCache, 0, originalImageCache.Length)
        Else
            originalImageCache = Nothing
        End If
        newImage.UnlockBits(data)
        LayoutView()
        pnlView.Invalidate()
    End Sub

    ''' <summary>
    ''' Shows a processed pixel buffer laid out as originalImageCache (same size and stride). The
    ''' view is redrawn by ImgRefresh or Refresh.
    ''' </summary>
    Public Sub SetImageFromCache(buffer() As Byte)
        If displayedImage Is Nothing OrElse buffer Is Nothing Then Return
        Dim data As BitmapData = displayedImage.LockBits(New Rectangle(0, 0, displayedImage.Width, displayedImage.Height), ImageLockMode.WriteOnly, PixelFormat.Format24bppRgb)
        Marshal.Copy(buffer, 0, data.Scan0, Math.Min(buffer.Length, data.Stride * displayedImage.Height))
        displayedImage.UnlockBits(data)
    End Sub

    Public Sub ImgRefresh()
        pnlView.Refresh()
    End Sub

    Public Sub EraseImage()
        If displayedImage IsNot Nothing Then displayedImage.Dispose()
        displayedImage = Nothing
        originalImageCache = Nothing
        stride = 0
        viewArea = Point.Empty
        LayoutView()
        pnlView.Invalidate()
    End Sub

    ''' <summary>The displayed image itself (Nothing when there is none).</summary>
    Public Function GetImage() As Image
        Return displayedImage
    End Function

    Public Function GetBitmapClone() As Bitmap
        If displayedImage Is Nothing Then Return Nothing
        Return CType(displayedImage.Clone(), Bitmap)
    End Function

    Public Function GetImageSize() As Point
        If displayedImage Is Nothing Then Return Point.Empty
        Return New Point(displayedImage.Width, displayedImage.Height)
    End Function

    ''' <summary>Saves the displayed image; the file extension gives the format (PNG otherwise).</summary>
    Public Sub SaveImage(fileName As String)
        Dim format As ImageFormat
        Select Case Path.GetExtension(fileName).ToLower()
            Case ".jpg", ".jpeg" : format = ImageFormat.Jpeg
            Case ".bmp" : format = ImageFormat.Bmp
            Case ".gif" : format = ImageFormat.Gif
            Case ".tif", ".tiff" : format = ImageFormat.Tiff
            Case Else : format = ImageFormat.Png
        End Select
        displayedImage.Save(fileName, format)
    End Sub

    ''' <summary>Changes one pixel of the displayed image and draws it at once.</summary>
    Public Sub SetPixel(x As Integer, y As Integer, thisColor As Color)
        If displayedImage Is Nothing OrElse x < 0 OrElse y < 0 OrElse x >= displayedImage.Width OrElse y >= displayedImage.Height Then Return
        displayedImage.SetPixel(x, y, thisColor)
        Dim ratio As Single = GetZoomRatio()
        Dim offset As Point = GetAutoZoomOffset()
        Using g As Graphics = cGraphics, b As New SolidBrush(thisColor)
            g.FillRectangle(b, x * ratio + offset.X, y * ratio + offset.Y, Math.Max(1, ratio), Math.Max(1, ratio))
        End Using
    End Sub
#End Region

#Region "Zoom and scroll"
    Public ReadOnly Property zoomMode As ZoomAreaMethod
        Get
            Return mode
        End Get
    End Property

    ''' <summary>The ratio set by SetZoomRatio (used in mode 1).</summary>
    Public ReadOnly Property zoomRatio As Single
        Get
            Return manualRatio
        End Get
    End Property

    ''' <summary>0 fits the whole image in the view, 1 uses the ratio set by hand.</summary>
    Public Sub SetZoomMode(newMode As Integer)
        mode = If(newMode = ZoomAreaMethod.absolute, ZoomAreaMethod.absolute, ZoomAreaMethod.fit)
        LayoutView()
        pnlView.Invalidate()
        RaiseEvent ZoomChanged()
    End Sub

    ''' <summary>Sets the ratio of mode 1 (1.5 shows 150 %), keeping the centre of the view in place.</summary>
    Public Sub SetZoomRatio(ratio As Single)
        If ratio <= 0 Then Return
        Dim viewSize As Size = pnlView.ClientSize
        Dim centre As New PointF((viewArea.X + viewSize.Width / 2) / manualRatio, (viewArea.Y + viewSize.Height / 2) / manualRatio)
        manualRatio = ratio
        viewArea = New Point(CInt(centre.X * ratio - viewSize.Width / 2), CInt(centre.Y * ratio - viewSize.Height / 2))
        LayoutView()
        pnlView.Invalidate()
        RaiseEvent ZoomChanged()
    End Sub

    ''' <summary>The ratio in use: the fitted one in mode 0.</summary>
    Public Function GetZoomRatio() As Single
        If mode = ZoomAreaMethod.absolute OrElse displayedImage Is Nothing Then Return manualRatio
        Dim viewSize As Size = pnlView.ClientSize
        Return Math.Max(0.0001F, Math.Min(CSng(viewSize.Width / displayedImage.Width), CSng(viewSize.Height / displayedImage.Height)))
    End Function

    ''' <summary>Where the fitted image starts in the view (mode 0); (0, 0) in mode 1.</summary>
    Public Function GetAutoZoomOffset() As Point
        If mode = ZoomAreaMethod.absolute OrElse displayedImage Is Nothing Then Return Point.Empty
        Dim ratio As Single = GetZoomRatio()
        Return New Point(CInt((pnlView.ClientSize.Width - displayedImage.Width * ratio) / 2), CInt((pnlView.ClientSize.Height - displayedImage.Height * ratio) / 2))
    End Function

    ''' <summary>Scroll position, in zoomed pixels.</summary>
    Public Function GetViewArea() As Point
        Return viewArea
    End Function

    Public Sub SetViewArea(newViewArea As Point)
        viewArea = newViewArea
        LayoutView()
        pnlView.Invalidate()
    End Sub

    Public Function GetDisplayedRectangle() As RectPoint
        Dim r As New RectPoint
        Dim full As Size = ZoomedSize()
        r.fullSize = New Point(full.Width, full.Height)
        If mode = ZoomAreaMethod.absolute Then
            r.topLeft = viewArea
            r.bottomRight = New Point(Math.Min(full.Width, viewArea.X + pnlView.ClientSize.Width), Math.Min(full.Height, viewArea.Y + pnlView.ClientSize.Height))
        Else
            r.bottomRight = r.fullSize
        End If
        Return r
    End Function

    ''' <summary>The image point shown at a point of the view.</summary>
    Public Function GetActualPosition(viewPoint As Point) As Point
        Dim p As PointF = ViewToImage(viewPoint)
        Return New Point(CInt(Math.Floor(p.X)), CInt(Math.Floor(p.Y)))
    End Function

    ''' <summary>Pointer position in the image, with its fraction.</summary>
    Public ReadOnly Property tEF As PointF
        Get
            Return pointerF
        End Get
    End Property

    ''' <summary>
    ''' A Graphics on the view for drawing over the image (dispose it). In mode 1 its origin is the
    ''' image's top left, so a point drawn at image * ratio lands on it whatever the scroll; in
    ''' mode 0 add GetAutoZoomOffset.
    ''' </summary>
    Public ReadOnly Property cGraphics As Graphics
        Get
            Dim g As Graphics = pnlView.CreateGraphics()
            If mode = ZoomAreaMethod.absolute Then g.TranslateTransform(-viewArea.X, -viewArea.Y)
            Return g
        End Get
    End Property

    Private Function ZoomedSize() As Size
        If displayedImage Is Nothing Then Return Size.Empty
        Dim ratio As Single = GetZoomRatio()
        Return New Size(CInt(displayedImage.Width * ratio), CInt(displayedImage.Height * ratio))
    End Function

    Private Function ViewToImage(viewPoint As Point) As PointF
        Dim ratio As Single = GetZoomRatio()
        Dim offset As Point = If(mode = ZoomAreaMethod.absolute, New Point(-viewArea.X, -viewArea.Y), GetAutoZoomOffset())
        Return New PointF((viewPoint.X - offset.X) / ratio, (viewPoint.Y - offset.Y) / ratio)
    End Function

    ''' <summary>
    ''' Places the view and the scroll bars (mode 1 only, when the zoomed image is larger than the
    ''' view) and keeps the scroll position inside the image.
    ''' </summary>
    Private Sub LayoutView()
        Dim full As Size = If(mode = ZoomAreaMethod.absolute, ZoomedSize(), Size.Empty)
        Dim w As Integer = ClientSize.Width, h As Integer = ClientSize.Height
        Dim needH As Boolean = False, needV As Boolean = False
        If Not noBars Then
            For pass As Integer = 1 To 2
                needH = full.Width > w
                needV = full.Height > h
                w = ClientSize.Width - If(needV, vScrView.Width, 0)
                h = ClientSize.Height - If(needH, hScrView.Height, 0)
            Next
        End If
        pnlView.SetBounds(0, 0, Math.Max(1, w), Math.Max(1, h))
        hScrView.SetBounds(0, h, Math.Max(1, w), hScrView.Height)
        vScrView.SetBounds(w, 0, vScrView.Width, Math.Max(1, h))
        viewArea.X = Math.Max(0, Math.Min(viewArea.X, full.Width - w))
        viewArea.Y = Math.Max(0, Math.Min(viewArea.Y, full.Height - h))
        SetBar(hScrView, needH, full.Width, w, viewArea.X)
        SetBar(vScrView, needV, full.Height, h, viewArea.Y)
    End Sub

    ' A bar from 0 to full - 1 whose thumb is one view long reaches full - view at most.
    Private Sub SetBar(bar As ScrollBar, shown As Boolean, full As Integer, view As Integer, position As Integer)
        bar.Visible = shown
        If Not shown Then Return
        bar.Minimum = 0
        bar.Maximum = full - 1
        bar.LargeChange = Math.Max(1, view)
        bar.SmallChange = Math.Max(1, view \ 10)
        bar.Value = Math.Min(position, bar.Maximum)
    End Sub

    Private Sub ScrollTo(newViewArea As Point)
        Dim oldView As Point = viewArea
        viewArea = newViewArea
        LayoutView()
        If viewArea = oldView Then Return
        pnlView.Invalidate()
        RaiseEvent PanelScrolled()
    End Sub

    Private Sub hScrView_Scroll(sender As Object, e As ScrollEventArgs) Handles hScrView.Scroll
        ScrollTo(New Point(e.NewValue, viewArea.Y))
    End Sub

    Private Sub vScrView_Scroll(sender As Object, e As ScrollEventArgs) Handles vScrView.Scroll
        ScrollTo(New Point(viewArea.X, e.NewValue))
    End Sub

    Private Sub mediaView_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        LayoutView()
        pnlView.Invalidate()
    End Sub
#End Region

#Region "Drawing"
    Private Sub pnlView_Paint(sender As Object, e As PaintEventArgs) Handles pnlView.Paint
        e.Graphics.Clear(BackColor)
        If displayedImage IsNot Nothing Then
            Dim ratio As Single = GetZoomRatio()
            e.Graphics.InterpolationMode = If(ratio >= 1, InterpolationMode.NearestNeighbor, InterpolationMode.Bilinear)
            e.Graphics.PixelOffsetMode = PixelOffsetMode.Half
            If mode = ZoomAreaMethod.absolute Then
                ' Only the part in view is drawn: with ratio 2 and a view at (100, 40), the
                ' source starts at image point (50, 20).
                Dim source As New RectangleF(viewArea.X / ratio, viewArea.Y / ratio, pnlView.ClientSize.Width / ratio, pnlView.ClientSize.Height / ratio)
                source.Intersect(New RectangleF(0, 0, displayedImage.Width, displayedImage.Height))
                Dim dest As New RectangleF(source.X * ratio - viewArea.X, source.Y * ratio - viewArea.Y, source.Width * ratio, source.Height * ratio)
                e.Graphics.DrawImage(displayedImage, dest, source, GraphicsUnit.Pixel)
            Else
                Dim offset As Point = GetAutoZoomOffset()
                e.Graphics.DrawImage(displayedImage, New RectangleF(offset.X, offset.Y, displayedImage.Width * ratio, displayedImage.Height * ratio), New RectangleF(0, 0, displayedImage.Width, displayedImage.Height), GraphicsUnit.Pixel)
            End If
        End If
        RaiseEvent Refreshed()
    End Sub
#End Region

#Region "Pointer"
    Private Function EventPoint(e As MouseEventArgs) As Point
        pointerF = If(SingleCoordinates, New PointF(e.X, e.Y), ViewToImage(e.Location))
        Return New Point(CInt(Math.Floor(pointerF.X)), CInt(Math.Floor(pointerF.Y)))
    End Function

    Private Sub pnlView_MouseDown(sender As Object, e As MouseEventArgs) Handles pnlView.MouseDown
        pressHandled = False
        RaiseEvent UsrMouseDown(e, EventPoint(e))
        ' A host that did not choose through MouseDownWithScrollChange gets the usual scrolling.
        If Not pressHandled Then MouseDownWithScrollChange(e, True)
    End Sub

    ''' <summary>
    ''' Takes a press as the view does, letting it scroll the image (scrollChange True) or not,
    ''' for instance when the host drags one of its own items.
    ''' </summary>
    Public Sub MouseDownWithScrollChange(e As MouseEventArgs, scrollChange As Boolean)
        pressHandled = True
        dragging = scrollChange AndAlso e.Button = MouseButtons.Left
        dragOrigin = e.Location
        dragView = viewArea
    End Sub

    Private Sub pnlView_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlView.MouseMove
        If dragging AndAlso scrollEnabled AndAlso e.Button = MouseButtons.Left AndAlso mode = ZoomAreaMethod.absolute Then
            ScrollTo(New Point(dragView.X + dragOrigin.X - e.X, dragView.Y + dragOrigin.Y - e.Y))
        End If
        RaiseEvent MouseHovered(e, EventPoint(e))
    End Sub

    Private Sub pnlView_MouseUp(sender As Object, e As MouseEventArgs) Handles pnlView.MouseUp
        dragging = False
        RaiseEvent UsrMouseUp(e, EventPoint(e))
    End Sub

    Private Sub pnlView_UsrMouseWheel(e As MouseEventArgs) Handles pnlView.UsrMouseWheel
        ' Taken here: it does not go on to the view below (once is enough)
        If TypeOf e Is HandledMouseEventArgs Then CType(e, HandledMouseEventArgs).Handled = True
        RaiseEvent UsrMouseWheel(e)
    End Sub

    ' The wheel also comes to the view itself when it has the focus (Mono sends it to the focus
    ' wherever the pointer is): it counts only with the pointer over the view.
    Private Sub mediaView_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel
        If ClientRectangle.Contains(PointToClient(Cursor.Position)) Then RaiseEvent UsrMouseWheel(e)
    End Sub

    Private Sub mediaView_ContextMenuStripChanged(sender As Object, e As EventArgs) Handles Me.ContextMenuStripChanged
        pnlView.ContextMenuStrip = ContextMenuStrip
    End Sub

    Public Overrides Property AllowDrop As Boolean
        Get
            Return MyBase.AllowDrop
        End Get
        Set(value As Boolean)
            MyBase.AllowDrop = value
            pnlView.AllowDrop = value
        End Set
    End Property

    Private Sub pnlView_DragEnter(sender As Object, e As DragEventArgs) Handles pnlView.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub pnlView_DragDrop(sender As Object, e As DragEventArgs) Handles pnlView.DragDrop
        Dim files() As String = TryCast(e.Data.GetData(DataFormats.FileDrop), String())
        If files IsNot Nothing AndAlso files.Length > 0 Then RaiseEvent DraggedFile(files(0))
    End Sub
#End Region

End Class
