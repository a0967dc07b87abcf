Imports System.IO
Imports System.Globalization
Imports ChpExt

''' <summary>
''' Folders of the application, marker files and the media slots of the registry
''' (media\NNNNNN: file, marker, backupmarker, backup).
''' A marker file holds "picture=" (the media), "version=", then one block per marker from
''' "marker=start" (keys text, fontfamily, fontsize, FontStyle, fontColor, linecolor, linewidth,
''' shape, BackColor, sizemode, category, x, y, linkedTo, line, offset_X, offset_Y).
''' </summary>
Partial Public Module modMain

    Public Function GetDataPath() As String
        Dim dataPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Champollion")
        AssumePathExists(dataPath)
        Return dataPath
    End Function

    ''' <summary>Media backups: the folder frmMain creates as GetDataPath() \bakMedia.</summary>
    Public Function GetBackupPath() As String
        Return Path.Combine(GetDataPath(), "bakMedia")
    End Function

    Public Function GetDataBasePath() As String
        Return Path.Combine(GetDataPath(), "database")
    End Function

    Public Function GetMarkerPath() As String
        Dim markerPath As String = Path.Combine(GetDataPath(), "markers")
        AssumePathExists(markerPath)
        Return markerPath
    End Function

    ''' <summary>Creates the folder (and its parents) when it does not exist yet.</summary>
    Public Sub AssumePathExists(folder As String)
        If Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)
    End Sub

    ''' <summary>
    ''' Marker file of a media. slotId receives the media's slot, or the first free one when the
    ''' media has none; the result is then "*". "" when the slot has no marker file.
    ''' </summary>
    Public Function RetrieveMarkerFile(mediaFile As String, ByRef slotId As String) As String
        If ChpExtUtils.RetrieveBackup(mediaFile, slotId) = "*" Then Return "*"
        Return CStr(ChpExtUtils.RegistryFileSlotRead(CInt(slotId), "marker", ""))
    End Function

    ''' <summary>As RetrieveMarkerFile for the backup marker file; "@" when the slot has none.</summary>
    Public Function RetrieveMarkerBackupFile(mediaFile As String, ByRef slotId As String) As String
        If ChpExtUtils.RetrieveBackup(mediaFile, slotId) = "*" Then Return "*"
        Return CStr(ChpExtUtils.RegistryFileSlotRead(CInt(slotId), "backupmarker", "@"))
    End Function

    ''' <summary>
    ''' Releases the slots of a media ("&lt;free&gt;", so the slot scans go on past them), for a file
    ''' replaced by a copy or a move. deleteMarkerFiles also deletes their marker files.
    ''' </summary>
    Public Sub RegistrySlotRewrite(mediaFile As String, deleteMarkerFiles As Boolean)
        Dim slotId As String = ""
        While ChpExtUtils.RetrieveBackup(mediaFile, slotId) <> "*"
            Dim slot As Integer = CInt(slotId)
            If deleteMarkerFiles Then
                For Each key In {"marker", "backupmarker"}
                    Dim markerFile As String = CStr(ChpExtUtils.RegistryFileSlotRead(slot, key, ""))
                    If markerFile <> "" AndAlso File.Exists(markerFile) Then File.Delete(markerFile)
                    ChpExtUtils.RegistryFileSlotWrite(slot, key, "")
                Next
            End If
            ChpExtUtils.RegistryFileSlotWrite(slot, "file", "<free>")
        End While
    End Sub

    ''' <summary>Reads the markers of a media from its marker file; Nothing when it has none.</summary>
    Public Sub GetMarkersForMediaFile(mediaFile As String, ByRef markers() As markerItem)
        Dim slotId As String = ""
        Dim markerFile As String = RetrieveMarkerFile(mediaFile, slotId)
        markers = Nothing
        If markerFile <> "" And markerFile <> "*" AndAlso File.Exists(markerFile) Then
            MarkersReadFromFile(markers, markerFile, True)
        End If
    End Sub

    ''' <summary>
    ''' Writes the markers of a media into its marker file, giving the media a slot and a marker
    ''' file (GetMarkerPath() \slot) when it has none. With keepBackup, a marker file about to be
    ''' replaced is first copied as the slot's backup marker file (slot.bak), once: the backup
    ''' keeps the oldest markers, as the media backup keeps the oldest image.
    ''' </summary>
    Public Sub WriteMarkersForMediaFile(mediaFile As String, markers() As markerItem, keepBackup As Boolean)
        Dim slotId As String = ""
        Dim markerFile As String = RetrieveMarkerFile(mediaFile, slotId)
        Dim slot As Integer = CInt(slotId)

        If markerFile = "*" Then ChpExtUtils.RegistryFileSlotWrite(slot, "file", mediaFile)
        If markerFile = "" Or markerFile = "*" Then
            markerFile = Path.Combine(GetMarkerPath(), slotId)
            ChpExtUtils.RegistryFileSlotWrite(slot, "marker", markerFile)
        ElseIf keepBackup AndAlso File.Exists(markerFile) Then
            Dim backupFile As String = RetrieveMarkerBackupFile(mediaFile, slotId)
            If backupFile = "@" Or backupFile = "" Then
                backupFile = markerFile & ".bak"
                File.Copy(markerFile, backupFile, True)
                ChpExtUtils.RegistryFileSlotWrite(slot, "backupmarker", backupFile)
            End If
        End If

        MarkersWriteToFile(markers, markerFile, mediaFile, True)
    End Sub

    ''' <summary>Writes a marker file for pictureFile. Unless quiet, a failure is shown.</summary>
    Public Function MarkersWriteToFile(markers() As markerItem, markerFile As String, pictureFile As String, quiet As Boolean) As Boolean
        Dim inv As CultureInfo = CultureInfo.InvariantCulture
        Dim lines As New List(Of String)
        lines.Add("picture=" & pictureFile)
        lines.Add("version=" & My.Application.Info.Version.ToString)
        If Not IsNothing(markers) Then
            For Each m As markerItem In markers
                If IsNothing(m) Then Continue For
                Dim f As Font = If(IsNothing(m.font), New Font("Microsoft Sans Serif", 8.25F), m.font)
                lines.Add("marker=start")
                lines.Add("text=" & m.text)
                lines.Add("fontfamily=" & f.FontFamily.Name)
                lines.Add("fontsize=" & f.Size.ToString(inv))
                lines.Add("FontStyle=" & CInt(f.Style).ToString(inv))
                lines.Add("fontColor=" & m.fontColor.ToArgb.ToString(inv))
                lines.Add("linecolor=" & m.lineColor.ToArgb.ToString(inv))
                lines.Add("linewidth=" & m.lineWidth.ToString(inv))
                lines.Add("shape=" & m.shape.ToString(inv))
                lines.Add("BackColor=" & m.backColor.ToArgb.ToString(inv))
                lines.Add("sizemode=" & m.sizemode.ToString(inv))
                lines.Add("category=" & m.category.ToString(inv))
                lines.Add("x=" & m.location.X.ToString(inv))
                lines.Add("y=" & m.location.Y.ToString(inv))
                lines.Add("linkedTo=" & Chr(34) & m.linkedToTranscription & Chr(34))
                lines.Add("line=" & m.isLineNumber.ToString(inv))
                lines.Add("offset_X=" & m.offset.X.ToString(inv))
                lines.Add("offset_Y=" & m.offset.Y.ToString(inv))
            Next
        End If
        Try
            File.WriteAllLines(markerFile, lines, System.Text.Encoding.UTF8)
            Return True
        Catch ex As Exception
            ChpExtUtils.LogAddEntry("MarkersWriteToFile " & markerFile & ": " & ex.Message)
            If Not quiet Then MsgBox(ex.Message & vbCrLf & markerFile, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads a marker file into markers (Nothing when it holds none). A file without a
    ''' "picture=" line is not a marker file: markers is Nothing and the result False. Unless
    ''' quiet, a failure is shown.
    ''' </summary>
    Public Function MarkersReadFromFile(ByRef markers() As markerItem, markerFile As String, quiet As Boolean) As Boolean
        Dim inv As CultureInfo = CultureInfo.InvariantCulture
        Dim found As New List(Of markerItem)
        Dim current As markerItem = Nothing
        Dim fontName As String = "Microsoft Sans Serif"
        Dim fontSize As Single = 8.25F
        Dim fontStyle As Integer = 0
        Dim isMarkerFile As Boolean = False
        markers = Nothing

        Try
            For Each line As String In File.ReadAllLines(markerFile, System.Text.Encoding.UTF8)
                Dim sep As Integer = line.IndexOf("="c)
                If sep < 0 Then Continue For
                Dim key As String = line.Substring(0, sep).ToLowerInvariant
                Dim value As String = line.Substring(sep + 1)
                If key = "picture" Then isMarkerFile = True
                If key = "marker" Then
                    If Not IsNothing(current) Then current.font = New Font(fontName, fontSize, CType(fontStyle, FontStyle))
                    current = New markerItem("")
                    found.Add(current)
                    fontName = "Microsoft Sans Serif" : fontSize = 8.25F : fontStyle = 0
                    Continue For
                End If
                If IsNothing(current) Then Continue For
                Select Case key
                    Case "text" : current.text = value
                    Case "fontfamily" : fontName = value
                    Case "fontsize" : fontSize = CSng(Val(value))
                    Case "fontstyle" : fontStyle = CInt(Val(value))
                    Case "fontcolor" : current.fontColor = Color.FromArgb(CInt(Val(value)))
                    Case "linecolor" : current.lineColor = Color.FromArgb(CInt(Val(value)))
                    Case "linewidth" : current.lineWidth = CInt(Val(value))
                    Case "shape" : current.shape = CInt(Val(value))
                    Case "backcolor" : current.backColor = Color.FromArgb(CInt(Val(value)))
                    Case "sizemode" : current.sizemode = CInt(Val(value))
                    Case "category"
                        current.category = CInt(Val(value))
                        ' The link-only marker is never shown (as AddImplicitMarker makes it).
                        current.visible = current.category <> 2
                    Case "x" : current.location.X = CInt(Val(value))
                    Case "y" : current.location.Y = CInt(Val(value))
                    Case "linkedto" : current.linkedToTranscription = value.Trim(Chr(34))
                    Case "line" : current.isLineNumber = CInt(Val(value))
                    Case "offset_x" : current.offset.X = CInt(Val(value))
                    Case "offset_y" : current.offset.Y = CInt(Val(value))
                End Select
            Next
            If Not IsNothing(current) Then current.font = New Font(fontName, fontSize, CType(fontStyle, FontStyle))
        Catch ex As Exception
            ChpExtUtils.LogAddEntry("MarkersReadFromFile " & markerFile & ": " & ex.Message)
            isMarkerFile = False
        End Try

        If Not isMarkerFile Then
            If Not quiet Then MsgBox(apiMessages_786 & vbCrLf & markerFile, MsgBoxStyle.Exclamation)
            Return False
        End If
        If found.Count > 0 Then markers = found.ToArray
        Return True
    End Function

    ''' <summary>
    ''' Transcriptions the markers of a media link to (its marker file when markers is Nothing),
    ''' each once.
    ''' </summary>
    Public Function FindAllLinkedTranscriptions(mediaFile As String, markers() As markerItem) As List(Of String)
        Dim links As New List(Of String)
        If IsNothing(markers) Then GetMarkersForMediaFile(mediaFile, markers)
        If Not IsNothing(markers) Then
            For Each m As markerItem In markers
                If IsNothing(m) Then Continue For
                If m.linkedToTranscription <> "" AndAlso Not links.Contains(m.linkedToTranscription, StringComparer.OrdinalIgnoreCase) Then
                    links.Add(m.linkedToTranscription)
                End If
            Next
        End If
        Return links
    End Function

    ''' <summary>
    ''' Transcriptions of a media: unless linkedOnly, the RTF file of the same name beside it first
    ''' (the implicit link), then those its markers link to.
    ''' </summary>
    Public Function FindMatchingTranscription(mediaFile As String, linkedOnly As Boolean) As List(Of String)
        Dim result As New List(Of String)
        If Not linkedOnly Then
            Dim sameName As String = Path.ChangeExtension(mediaFile, ".rtf")
            If File.Exists(sameName) Then result.Add(sameName)
        End If
        For Each link In FindAllLinkedTranscriptions(mediaFile, Nothing)
            If Not result.Contains(link, StringComparer.OrdinalIgnoreCase) Then result.Add(link)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Name for a new transcription of a media: its name with .rtf, numbered (name_2.rtf, ...)
    ''' when that file exists already.
    ''' </summary>
    Public Function GetPreferedTranscriptionFileName(mediaFile As String) As String
        Dim baseName As String = Path.Combine(Path.GetDirectoryName(mediaFile), Path.GetFileNameWithoutExtension(mediaFile))
        Dim candidate As String = baseName & ".rtf"
        Dim n As Integer = 1
        While File.Exists(candidate)
            n += 1
            candidate = baseName & "_" & Format(n, "0") & ".rtf"
        End While
        Return candidate
    End Function

End Module
