''' <summary>
''' How the image and the transcription answer the pointer (frmInteractivitySettings edits it):
''' the transcript line of the marker under the pointer is highlighted, the marker itself is
''' shown highlighted, and a flying label repeats the line near the pointer.
''' </summary>
Public Class interactivitySettingsItem
    ''' <summary>1: the flying label follows the pointer; otherwise it sits by the closest line marker.</summary>
    Public followMode As Integer = 0
    ''' <summary>Added to the flying label's place.</summary>
    Public cursorOffset As Point = Point.Empty
    ''' <summary>The flying label is kept at the top (lockUp), the bottom (lockDown) or the left (lockLeft) of the window.</summary>
    Public lockUp As Boolean = False
    Public lockDown As Boolean = False
    Public lockLeft As Boolean = False

    ''' <summary>Highlight of the transcript line: 0 its background in enlightTextColor, otherwise its colours inverted.</summary>
    Public textEnlight As Boolean = True
    Public enlightTextMode As Integer = 0
    Public enlightTextColor As Color = Color.Yellow

    ''' <summary>Highlight of the marker: 2 inverts its text colour, otherwise it takes markerEnlightColor.</summary>
    Public markerEnlight As Boolean = True
    Public markerEnlightMode As Integer = 0
    Public markerEnlightColor As Color = Color.Red

    ''' <summary>The flying label, drawn as flyingLabel is (font, colours, frame), with the line number when showLineNumber.</summary>
    Public showFlyingLabel As Boolean = False
    Public showLineNumber As Boolean = True
    Public flyingLabel As New markerItem("") With {.backColor = SystemColors.Info, .lineColor = Color.Black, .lineWidth = 1, .shape = 1}
End Class
