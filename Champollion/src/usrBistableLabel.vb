''' <summary>
''' A tile with a picture and a text that is either selected (framed in selectColor) or not:
''' the icon-size, language and rotation choices. A click raises usrClick; with usrAutoToggle
''' the tile first changes its own state.
''' </summary>
Public Class usrBistableLabel
    Inherits UserControl

    ''' <summary>
    ''' Raised by OnClick after any auto toggle, so a handler reading usrSelect sees the new state.
    ''' </summary>
    Public Event usrClick(sender As Object, e As EventArgs)

    Private selected As Boolean = False
    Private picture As Image
    Private caption As String = ""
    ''' <summary>
    ''' Inset of the picture and text from every border; the selection frame is drawn in this band,
    ''' its pen half this wide but at least 2.
    ''' </summary>
    Private frameMargin As Integer = 6
    Private frameColor As Color = SystemColors.HotTrack
    Private tipText As String = ""
    Private tip As New ToolTip()

    Public Sub New()
        ' UserPaint with double buffering means OnPaint draws the whole tile without flicker, and
        ' ResizeRedraw repaints on resize so the picture is fitted again.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
    End Sub

    Public Property usrSelect As Boolean
        Get
            Return selected
        End Get
        Set(value As Boolean)
            selected = value
            ' Repaints so the frame appears or vanishes at once.
            Invalidate()
        End Set
    End Property

    ''' <summary>When True, a click selects or unselects the tile before usrClick.</summary>
    Public Property usrAutoToggle As Boolean = False

    Public Property selectColor As Color
        Get
            Return frameColor
        End Get
        Set(value As Color)
            frameColor = value
            Invalidate()
        End Set
    End Property

    Public Property usrColor As Color
        Get
            Return BackColor
        End Get
        Set(value As Color)
            BackColor = value
        End Set
    End Property

    Public Property usrForeColor As Color
        Get
            Return ForeColor
        End Get
        Set(value As Color)
            ForeColor = value
        End Set
    End Property

    Public Property usrFont As Font
        Get
            Return Font
        End Get
        Set(value As Font)
            Font = value
        End Set
    End Property

    Public Property usrImage As Image
        Get
            Return picture
        End Get
        Set(value As Image)
            picture = value
            Invalidate()
        End Set
    End Property

    Public Property usrText As String
        Get
            Return caption
        End Get
        Set(value As String)
            ' Nothing is kept as "", so OnPaint can test caption.Length without a null check.
            caption = If(value, "")
            Invalidate()
        End Set
    End Property

    ''' <summary>Room between the border and the picture; the frame is drawn in it.</summary>
    Public Property usrFrameMargin As Integer
        Get
            Return frameMargin
        End Get
        Set(value As Integer)
            ' Negative margins become 0; the frame still gets a 2 px pen then.
            frameMargin = Math.Max(0, value)
            Invalidate()
        End Set
    End Property

    Public Property toolTip As String
        Get
            Return tipText
        End Get
        Set(value As String)
            tipText = If(value, "")
            ' The tooltip is registered again on each set, so the shown tip follows this text.
            tip.SetToolTip(Me, tipText)
        End Set
    End Property

    ''' <summary>The picture fills the tile inside the margin (keeping its shape), the text goes below it.</summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' For a 64 x 64 tile with margin 6, inner is 6, 6, 52 x 52.
        Dim inner As New Rectangle(frameMargin, frameMargin, Width - 2 * frameMargin, Height - 2 * frameMargin)
        ' When the margins use the whole tile, nothing is drawn, not even the selection frame.
        If inner.Width <= 0 OrElse inner.Height <= 0 Then Return
        Dim textHeight As Integer = If(caption.Length > 0, TextRenderer.MeasureText(caption, Font).Height, 0)
        If picture IsNot Nothing Then
            Dim room As New Rectangle(inner.X, inner.Y, inner.Width, inner.Height - textHeight)
            ' The smaller ratio keeps the shape: in a 52 x 36 room a 32 x 32 picture gets
            ' min(1.625, 1.125) = 1.125, so 36 x 36, centred at x = 6 + (52 - 36) \ 2 = 14.
            Dim ratio As Single = Math.Min(CSng(room.Width / picture.Width), CSng(room.Height / picture.Height))
            Dim w As Integer = CInt(picture.Width * ratio), h As Integer = CInt(picture.Height * ratio)
            e.Graphics.DrawImage(picture, room.X + (room.Width - w) \ 2, room.Y + (room.Height - h) \ 2, w, h)
        End If
        If textHeight > 0 Then
            ' The text takes the bottom textHeight of inner, under the picture's room, and is cut
            ' with an ellipsis when too wide.
            TextRenderer.DrawText(e.Graphics, caption, Font, New Rectangle(inner.X, inner.Bottom - textHeight, inner.Width, textHeight), ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.EndEllipsis)
        End If
        If selected Then
            Dim penWidth As Integer = Math.Max(2, frameMargin \ 2)
            Using p As New Pen(frameColor, penWidth)
                ' Starting at half the pen width keeps the whole stroke inside the tile: a 3 px
                ' pen on a 64 px tile draws from 1 with a side of 61.
                e.Graphics.DrawRectangle(p, penWidth \ 2, penWidth \ 2, Width - penWidth, Height - penWidth)
            End Using
        End If
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        If usrAutoToggle Then usrSelect = Not selected
        RaiseEvent usrClick(Me, e)
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The tooltip belongs to the tile and goes with it.
        If disposing Then tip.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class
