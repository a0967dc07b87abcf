Imports System.Drawing.Drawing2D

''' <summary>
''' Données et types partagés par les fenêtres : marqueurs, liste des médias, fichiers récents,
''' informations de document. Les fonctions sont dans modMain.MediaTextDates.vb et
''' modMain.PathsAndMarkers.vb.
''' </summary>
Partial Public Module modMain

#Region "Shared data"
    ''' <summary>rtfFileName when no transcription is open.</summary>
    Public Const noTranscription As String = ""
    Public rtfFileName As String = noTranscription
    ''' <summary>Files handed to an external editor, and the metadata to put back once it is done.</summary>
    Public openedTextPath As String = ""
    Public currentMetaData As String = ""
    Public lastLoadedMedia As String = ""
    ''' <summary>Folders changed by frmFileManager's last operation.</summary>
    Public modifiedPaths As List(Of String)
    ''' <summary>Help files present, as "fr-0011.pdf"; Nothing hides the help buttons.</summary>
    Public helpList As List(Of String)
    Public splashMustHide As Boolean = False
    Public splashDisplayMustRefresh As Boolean = False
    Public fieldsAreModified As Boolean = False

    ''' <summary>Start times of ChronoStart, by index.</summary>
    Public timers(31) As Date
#End Region

#Region "Enums"
    Public Enum runModes
        release = 0
        developpement = 1
    End Enum

    ''' <summary>Index dans timers() pour ChronoStart/ChronoStop.</summary>
    Public Enum ChronoOperation
        pdfExportProcess = 1
    End Enum

    ''' <summary>Mode of frmContrastLawList.</summary>
    Public Enum SaveLoadMode
        SaveAs = 0
        LoadMode = 1
        QuickSave = 2
        Manage = 3
    End Enum

    Public Enum notificationType
        none = 0
        previousVersion = 1
        newVersionImporant = 2
    End Enum

    Public Enum globalModes
        none = 0
        screenCapture = 1
    End Enum

    ' The media views take 0 for the automatic (whole image) zoom and 1 for the manual zoom;
    ' callers name these values under three spellings.
    Public Enum ZoomModeEnum
        ZoomAuto = 0
        ZoomMan = 1
    End Enum

    Public Enum ZoomModes
        zoomModeOptimal = 0
        manualZoom = 1
    End Enum

    Public Enum zoomMode
        zoomWholeImage = 0
        zoomByHand = 1
    End Enum
#End Region

#Region "Markers"
    ''' <summary>
    ''' A marker set on a media: a text label (or a polygon when shape = 4) at a point of the image.
    ''' location is a field so callers can set location.X / location.Y in place. width and height
    ''' are the size last drawn on screen (Render), in screen pixels.
    ''' category 2 marks the hidden marker that only links the media to a transcription.
    ''' </summary>
    Public Class markerItem
        Public text As String = ""
        Public location As Point
        Public offset As Point
        Public font As Font = New Font("Microsoft Sans Serif", 8.25F)
        Public fontColor As Color = Color.Black
        Public backColor As Color = Color.Transparent
        Public lineColor As Color = Color.Black
        Public lineWidth As Integer = 0
        ''' <summary>0 none, 1 rectangle, 2 ellipse, 3 rounded rectangle, 4 polygon through points.</summary>
        Public shape As Integer = 0
        ''' <summary>0: the marker follows the zoom; otherwise it keeps its size on screen.</summary>
        Public sizemode As Integer = 0
        Public category As Integer = 0
        Public isLineNumber As Integer = 0
        Public linkedToTranscription As String = ""
        Public newLinkNumber As Integer = 0
        ''' <summary>1: flying label, the line number (when not negative) is written before the text.</summary>
        Public renderMode As Integer = 0
        Public visible As Boolean = True
        Public width As Integer = 0
        Public height As Integer = 0
        Public points As List(Of Point)
        Public extraFields As List(Of String)

        ' JavaScriptSerializer (modDatabase.MarkerDeserialize) needs a constructor without arguments.
        Public Sub New()
        End Sub

        Public Sub New(markerText As String)
            text = markerText
        End Sub

        Public Function clone() As markerItem
            Dim c As markerItem = DirectCast(Me.MemberwiseClone(), markerItem)
            If Not IsNothing(font) Then c.font = DirectCast(font.Clone(), Font)
            If Not IsNothing(points) Then c.points = New List(Of Point)(points)
            If Not IsNothing(extraFields) Then c.extraFields = New List(Of String)(extraFields)
            Return c
        End Function

        ''' <summary>
        ''' Draws the marker on g. Image coordinates are multiplied by zoom then moved by
        ''' screenOffset (the view's auto-zoom offset). Sets width and height.
        ''' </summary>
        Public Sub Render(g As Graphics, zoom As Single, screenOffset As Point)
            If IsNothing(g) Or Not visible Then Exit Sub
            Dim scale As Single = If(sizemode = 0, zoom, 1.0F)

            If shape = 4 Then
                If IsNothing(points) OrElse points.Count < 2 Then Exit Sub
                Dim pts(points.Count - 1) As PointF
                For i As Integer = 0 To points.Count - 1
                    pts(i) = New PointF(points(i).X * zoom + screenOffset.X, points(i).Y * zoom + screenOffset.Y)
                Next
                Using p As New Pen(lineColor, Math.Max(1, lineWidth))
                    g.DrawPolygon(p, pts)
                End Using
                width = CInt(pts.Max(Function(q) q.X) - pts.Min(Function(q) q.X))
                height = CInt(pts.Max(Function(q) q.Y) - pts.Min(Function(q) q.Y))
                Exit Sub
            End If

            Dim shownText As String = text
            If renderMode = 1 And isLineNumber > -1 Then shownText = Format(isLineNumber, "0") & " : " & text
            Dim f As Font = If(IsNothing(font), New Font("Microsoft Sans Serif", 8.25F), font)
            Using scaledFont As New Font(f.FontFamily, Math.Max(1.0F, f.Size * scale), f.Style)
                Dim sz As SizeF = g.MeasureString(shownText, scaledFont)
                Dim margin As Single = 2 * scale + lineWidth
                Dim box As New RectangleF((location.X + offset.X) * zoom + screenOffset.X, (location.Y + offset.Y) * zoom + screenOffset.Y,
                                          sz.Width + 2 * margin, sz.Height + 2 * margin)
                If backColor.A > 0 Then
                    Using b As New SolidBrush(backColor)
                        Select Case shape
                            Case 2 : g.FillEllipse(b, box)
                            Case Else : g.FillRectangle(b, box)
                        End Select
                    End Using
                End If
                If lineWidth > 0 Then
                    Using p As New Pen(lineColor, lineWidth)
                        Select Case shape
                            Case 1 : g.DrawRectangle(p, box.X, box.Y, box.Width, box.Height)
                            Case 2 : g.DrawEllipse(p, box)
                            Case 3
                                Dim rr As Single = Math.Min(box.Height, box.Width) / 4
                                Using gp As New GraphicsPath
                                    gp.AddArc(box.X, box.Y, 2 * rr, 2 * rr, 180, 90)
                                    gp.AddArc(box.Right - 2 * rr, box.Y, 2 * rr, 2 * rr, 270, 90)
                                    gp.AddArc(box.Right - 2 * rr, box.Bottom - 2 * rr, 2 * rr, 2 * rr, 0, 90)
                                    gp.AddArc(box.X, box.Bottom - 2 * rr, 2 * rr, 2 * rr, 90, 90)
                                    gp.CloseFigure()
                                    g.DrawPath(p, gp)
                                End Using
                        End Select
                    End Using
                End If
                Using b As New SolidBrush(fontColor)
                    g.DrawString(shownText, scaledFont, b, box.X + margin, box.Y + margin)
                End Using
                width = CInt(Math.Ceiling(box.Width))
                height = CInt(Math.Ceiling(box.Height))
            End Using
        End Sub
    End Class

    ''' <summary>Registry slot of a media (media\NNNNNN): its file and marker files.</summary>
    Public Class fileSlotItem
        Public mediaName As String
        Public markerName As String
        Public backupMarkerName As String
    End Class
#End Region

#Region "Media list"
    ''' <summary>One media of the folder being browsed (MediaListBuild).</summary>
    Public Class mediaItem
        Public filePath As String
        Public fileDate As Date
        Public fileSize As Long
        Public fileType As String

        Public Sub New(path As String)
            Dim fi As New IO.FileInfo(path)
            filePath = path
            fileDate = fi.LastWriteTime
            fileSize = fi.Length
            fileType = fi.Extension.ToUpper
        End Sub
    End Class

    ''' <summary>Sorts mediaItem: mode 0 name, 1 date, 2 size, 3 type; ascending when asc is True.</summary>
    Public Class mediaItemComparer
        Implements IComparer

        Private sortMode As Integer
        Private ascending As Boolean

        Public Sub New(mode As Integer, asc As Boolean)
            sortMode = mode
            ascending = asc
        End Sub

        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            Dim a As mediaItem = DirectCast(x, mediaItem)
            Dim b As mediaItem = DirectCast(y, mediaItem)
            Dim r As Integer
            Select Case sortMode
                Case 1 : r = a.fileDate.CompareTo(b.fileDate)
                Case 2 : r = a.fileSize.CompareTo(b.fileSize)
                Case 3 : r = String.Compare(a.fileType, b.fileType, StringComparison.OrdinalIgnoreCase)
                Case Else : r = 0
            End Select
            ' Equal keys (and mode 0) fall back on the name, so the order is always complete.
            If r = 0 Then r = String.Compare(IO.Path.GetFileName(a.filePath), IO.Path.GetFileName(b.filePath), StringComparison.OrdinalIgnoreCase)
            Return If(ascending, r, -r)
        End Function
    End Class

    ''' <summary>
    ''' Most recently used files: count entries kept in the registry as prefix &amp; 0 .. count-1,
    ''' the most recent first.
    ''' </summary>
    Public Class MRU_Handle
        Private ReadOnly maxCount As Integer
        Private ReadOnly regPrefix As String
        Private ReadOnly items As New List(Of String)

        Public Sub New(count As Integer, prefix As String)
            maxCount = count
            regPrefix = prefix
            For i As Integer = 0 To count - 1
                Dim entry As String = CStr(ChpExt.ChpExtUtils.RegistryGet(regPrefix & Format(i, "0"), ""))
                If Not String.IsNullOrEmpty(entry) Then items.Add(entry)
            Next
        End Sub

        Public Sub add(entry As String)
            itemRemove(entry)
            items.Insert(0, entry)
            If items.Count > maxCount Then items.RemoveRange(maxCount, items.Count - maxCount)
        End Sub

        Public Sub itemRemove(entry As String)
            items.RemoveAll(Function(s) String.Compare(s, entry, True) = 0)
        End Sub

        Public Sub write()
            For i As Integer = 0 To maxCount - 1
                ChpExt.ChpExtUtils.RegistrySet(regPrefix & Format(i, "0"), If(i < items.Count, items(i), ""))
            Next
        End Sub

        Public Sub toolStripMenuUpdate(menu As ToolStripMenuItem)
            FillItems(menu.DropDownItems)
            menu.Enabled = items.Count > 0
        End Sub

        Public Sub toolStripButtonMenuUpdate(button As ToolStripSplitButton)
            FillItems(button.DropDownItems)
        End Sub

        Private Sub FillItems(list As ToolStripItemCollection)
            list.Clear()
            For Each entry In items
                Dim itm As New ToolStripMenuItem(entry)
                itm.Tag = entry
                list.Add(itm)
            Next
        End Sub
    End Class
#End Region

#Region "Documents"
    ''' <summary>A list or combo item: shows text, carries tag.</summary>
    Public Class itemTag
        Public text As String
        Public tag As Object

        Public Sub New(itemText As String, itemTagValue As Object)
            text = itemText
            tag = itemTagValue
        End Sub

        Public Overrides Function ToString() As String
            Return text
        End Function
    End Class

    ''' <summary>One author (or document dealer) of a transcription: the 22 metadata fields.</summary>
    Public Class authorInformations
        Public Const FIELDCOUNT As Integer = 22
        Public fields(FIELDCOUNT - 1) As String

        Public Sub New()
            For i As Integer = 0 To FIELDCOUNT - 1
                fields(i) = ""
            Next
        End Sub
    End Class

    ''' <summary>
    ''' What a transcription says about itself. metaData is hex text (two digits a character) of
    ''' fields separated by Chr(8): the author count, 22 fields per author, then the document type
    ''' and its date (see modDatabase's project import), then extraFields.
    ''' </summary>
    Public Class docInfoItem
        Public fileName As String
        Public authors As New List(Of authorInformations)
        Public documentType As String = ""
        Public documentDate As String = ""
        Public pageWidth As Integer
        Public listOfLinkedImages As List(Of String)
        ''' <summary>The fields after the date: the title, the source tab and the notes (frmDocumentInfo.DocFields).</summary>
        Public extraFields As New List(Of String)

        Public Sub New(file As String, metaData As String)
            fileName = file
            If Len(metaData) = 0 OrElse Not IsValidHexaBuffer(metaData) Then Exit Sub
            Dim buffer As New System.Text.StringBuilder
            For i As Integer = 1 To Len(metaData) Step 2
                buffer.Append(Chr(CInt(Val("&h" & Mid(metaData, i, 2)))))
            Next
            Dim fieldList() As String = buffer.ToString.Split(Chr(8))
            Dim count As Integer = CInt(Val(fieldList(0)))
            Dim idx As Integer = 1
            For a As Integer = 1 To count
                Dim author As New authorInformations
                For f As Integer = 0 To authorInformations.FIELDCOUNT - 1
                    If idx <= UBound(fieldList) Then author.fields(f) = fieldList(idx)
                    idx += 1
                Next
                authors.Add(author)
            Next
            If idx <= UBound(fieldList) Then documentType = fieldList(idx)
            If idx + 1 <= UBound(fieldList) Then documentDate = fieldList(idx + 1)
            If idx + 2 <= UBound(fieldList) Then extraFields.AddRange(fieldList.Skip(idx + 2))
        End Sub
    End Class

    ''' <summary>A mail to send (licence request, version report).</summary>
    Public Class mailContainer
        Public mailRecipients As New List(Of String)
        Public mailfromEmailAddress As String
        Public mailSubject As String
        Public mailBody As String
        Public mailUserName As String
        Public mailPassword As String
        Public mailPort As Integer
        Public mailServer As String
        Public mailAttachments As New List(Of String)
    End Class
#End Region

End Module
