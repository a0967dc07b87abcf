''' <summary>
''' Chooses how the page is cut for the contrast by zones: the horizontal bar gives the number of
''' columns, the vertical bar the number of rows, and the grid is drawn over a thumbnail of the
''' page. ScrollChanged is raised when the user moves a bar.
''' </summary>
Public Class usrContrastZones

    Public Event ScrollChanged()

    Private thumbnail As Bitmap

    ''' <summary>Side of the square control, in pixels.</summary>
    Public Property controlSize As Integer
        Get
            Return Width
        End Get
        Set(value As Integer)
            Size = New Size(value, value)
        End Set
    End Property

    ''' <summary>The zones as (columns, rows).</summary>
    Public Function GetZones() As Object
        Return New Point(hScrZones.Value, vScrZones.Value)
    End Function

    ''' <summary>Shows (columns, rows), each kept between 1 and 16; raises no event.</summary>
    Public Sub SetZones(zones As Point)
        hScrZones.Value = Math.Max(hScrZones.Minimum, Math.Min(hScrZones.Maximum, zones.X))
        vScrZones.Value = Math.Max(vScrZones.Minimum, Math.Min(vScrZones.Maximum, zones.Y))
        pnlZones.Invalidate()
    End Sub

    ''' <summary>The page drawn under the grid (the bitmap is shared, not copied).</summary>
    Public Sub SetThumbnail(thisThumbnail As Bitmap)
        thumbnail = thisThumbnail
        pnlZones.Invalidate()
    End Sub

    Private Sub usrContrastZones_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Dim side As Integer = Math.Max(1, Math.Min(Width, Height) - vScrZones.Width)
        pnlZones.SetBounds(0, 0, side, side)
        hScrZones.SetBounds(0, side, side, hScrZones.Height)
        vScrZones.SetBounds(side, 0, vScrZones.Width, side)
    End Sub

    Private Sub Zones_Scroll(sender As Object, e As ScrollEventArgs) Handles hScrZones.Scroll, vScrZones.Scroll
        If e.Type = ScrollEventType.EndScroll OrElse e.NewValue = e.OldValue Then Return
        ' The bar takes NewValue after this event; the grid is drawn with it at once.
        CType(sender, ScrollBar).Value = e.NewValue
        pnlZones.Invalidate()
        RaiseEvent ScrollChanged()
    End Sub

    ''' <summary>The thumbnail fitted in the square, then the grid of columns and rows over it.</summary>
    Private Sub pnlZones_Paint(sender As Object, e As PaintEventArgs) Handles pnlZones.Paint
        Dim area As New Rectangle(0, 0, pnlZones.ClientSize.Width - 1, pnlZones.ClientSize.Height - 1)
        If thumbnail IsNot Nothing Then
            Dim ratio As Single = Math.Min(CSng(area.Width / thumbnail.Width), CSng(area.Height / thumbnail.Height))
            Dim w As Integer = CInt(thumbnail.Width * ratio), h As Integer = CInt(thumbnail.Height * ratio)
            area = New Rectangle((area.Width - w) \ 2, (area.Height - h) \ 2, w, h)
            e.Graphics.DrawImage(thumbnail, area)
        End If
        Using p As New Pen(Color.Red)
            For i As Integer = 0 To hScrZones.Value
                Dim x As Integer = area.X + area.Width * i \ hScrZones.Value
                e.Graphics.DrawLine(p, x, area.Y, x, area.Bottom)
            Next
            For j As Integer = 0 To vScrZones.Value
                Dim y As Integer = area.Y + area.Height * j \ vScrZones.Value
                e.Graphics.DrawLine(p, area.X, y, area.Right, y)
            Next
        End Using
    End Sub

End Class
