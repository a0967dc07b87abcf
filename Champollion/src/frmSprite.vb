''' <summary>
''' A borderless window laid over the main window. maskMode 0: it shows one marker (the marker
''' being dragged, the highlighted marker, the flying label of the transcript line), its
''' background colour being see-through. maskMode 1: a plain mask over a part of another window.
''' </summary>
Public Class frmSprite

    ''' <summary>0 shows the marker given to SetMarker, 1 is a plain mask.</summary>
    Public Property maskMode As Integer
        Get
            Return spriteMode
        End Get
        Set(value As Integer)
            spriteMode = value
            TransparencyKey = If(value = 0, BackColor, Color.Empty)
            Invalidate()
        End Set
    End Property

    Private spriteMode As Integer = 0
    Private shownMarker As markerItem
    Private shownZoom As Single = 1

    Public Sub New()
        InitializeComponent()
        maskMode = 0
    End Sub

    ''' <summary>A sprite appears without taking the focus from the main window.</summary>
    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Shows a marker drawn at the sprite's top left, at that zoom. A marker whose text is RTF
    ''' (a transcript line for the flying label) is shown as rich text, after its line number when
    ''' renderMode is 1, and the sprite takes its size.
    ''' </summary>
    Public Sub SetMarker(thisMarker As markerItem, zoom As Single)
        shownMarker = thisMarker
        shownZoom = zoom
        Dim isRtf As Boolean = thisMarker IsNot Nothing AndAlso thisMarker.text.StartsWith("{\rtf")
        rtbLabel.Visible = isRtf
        If isRtf Then
            rtbLabel.BackColor = If(thisMarker.backColor.A = 0, SystemColors.Info, thisMarker.backColor)
            rtbLabel.Rtf = thisMarker.text
            If thisMarker.renderMode = 1 AndAlso thisMarker.isLineNumber > -1 Then
                rtbLabel.Select(0, 0)
                rtbLabel.SelectedText = Format(thisMarker.isLineNumber, "0") & " : "
            End If
            rtbLabel.ZoomFactor = Math.Max(0.1F, zoom)
            rtbLabel.Select(0, 0)
            Dim textFont As Font = If(rtbLabel.SelectionFont, rtbLabel.Font)
            Using zoomedFont As New Font(textFont.FontFamily, textFont.SizeInPoints * Math.Max(0.1F, zoom), textFont.Style)
                Dim textSize As Size = TextRenderer.MeasureText(rtbLabel.Text.TrimEnd(), zoomedFont)
                rtbLabel.Size = New Size(textSize.Width + 16, textSize.Height + 6)
            End Using
            ClientSize = New Size(rtbLabel.Width + 8, rtbLabel.Height + 8)
        End If
        Invalidate()
    End Sub

    Private Sub frmSprite_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        If spriteMode = 0 AndAlso shownMarker IsNot Nothing AndAlso Not rtbLabel.Visible Then
            shownMarker.Render(e.Graphics, shownZoom, Point.Empty)
        End If
    End Sub

    Private Sub frmSprite_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
        If spriteMode = 0 Then TransparencyKey = BackColor
    End Sub

End Class
