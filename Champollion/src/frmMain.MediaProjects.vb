Imports System.IO
Imports System.Text
Imports ChpExt

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Ouverture des médias"
    ''' <summary>
    ''' Ouvre une image : les repères de l'image quittée sont enregistrés, la liste des médias
    ''' devient celle du dossier de l'image, puis l'image est chargée.
    ''' </summary>
    Public Sub OpenGivenMedia(fileName As String)
        If Not IsNothing(mediaList) AndAlso mediaIndex >= 0 AndAlso mediaIndex <= UBound(mediaList) Then
            WriteMarkersForMediaFile(mediaList(mediaIndex).filePath, markersList, True)
        End If
        markersList = Nothing

        mediaDir = Path.GetDirectoryName(Path.GetFullPath(fileName)) & Path.DirectorySeparatorChar
        MediaListBuild(mediaList, mediaDir)
        mediaIndex = -1
        If Not IsNothing(mediaList) Then
            mediaIndex = Array.FindIndex(mediaList, Function(m) String.Compare(m.filePath, Path.GetFullPath(fileName), True) = 0)
        End If
        If mediaIndex < 0 Then
            ' Une image que la liste du dossier ne prend pas : elle forme sa propre liste
            mediaList = New mediaItem() {New mediaItem(Path.GetFullPath(fileName))}
            mediaIndex = 0
        End If
        LoadNewImage(mediaList(mediaIndex).filePath, True, False)
    End Sub

    ''' <summary>
    ''' Ouvre draggedFile (déposé sur la fenêtre, ou confié par un autre programme quand
    ''' fromRemote) : une transcription comme texte, sinon comme image.
    ''' </summary>
    Private Sub DragDropHandle(fromRemote As Boolean)
        Dim fileName As String = draggedFile
        draggedFile = ""
        If Len(fileName) = 0 OrElse Not File.Exists(fileName) Then Exit Sub
        If fromRemote Then
            If WindowState = FormWindowState.Minimized Then WindowState = FormWindowState.Normal
            Activate()
        End If
        Select Case Path.GetExtension(fileName).ToLowerInvariant
            Case ".rtf", ".txt", ".doc", ".htm", ".html"
                If RtfSaveBeforeLeaving() Then
                    If OpenFileTextHandle(fileName, False) = 2 Then MsgBox(apiMessages_395 & vbCrLf & fileName, MsgBoxStyle.Critical, appName)
                End If
            Case Else
                If tryPicture(fileName, False, False) = 0 Then OpenGivenMedia(fileName)
        End Select
    End Sub

    Private Sub btnAddMedia_All_Click(sender As Object, e As EventArgs) Handles btnAddMedia_All.ButtonClick
        If Not IsNothing(mediaList) AndAlso mediaIndex >= 0 AndAlso mediaIndex <= UBound(mediaList) Then
            dlgOpenFileMedia.InitialDirectory = Path.GetDirectoryName(mediaList(mediaIndex).filePath)
        End If
        If dlgOpenFileMedia.ShowDialog() = DialogResult.OK Then OpenGivenMedia(dlgOpenFileMedia.FileName)
    End Sub

    ''' <summary>Les boutons « ouvrir l'image liée » quand la transcription a une image liée qui existe.</summary>
    Private Sub OpenLinkedMediaButtonUpdate()
        Dim hasLinkedMedia As Boolean = Not IsNothing(listOfImages) AndAlso listOfImages.Any(Function(f) File.Exists(f))
        btnOpenMatchingMedia.Enabled = hasLinkedMedia
        btnOpenMatchingMedia_Essential.Enabled = hasLinkedMedia
        btnOpenMatchingMedia_Links.Enabled = hasLinkedMedia
        mnuOpenAssociatedImage.Enabled = hasLinkedMedia
    End Sub

    ''' <summary>Les boutons qui rompent ou refont les liens, quand l'image a des repères liés au texte ouvert.</summary>
    Private Sub UnlinkMediaButtonUpdate()
        Dim linked As Boolean = rtfFileName <> noTranscription AndAlso Not IsNothing(markersList) AndAlso
                                markersList.Any(Function(m) Not IsNothing(m) AndAlso String.Compare(m.linkedToTranscription, rtfFileName, True) = 0)
        btnImplicitUnlink.Enabled = linked
        btnImplicitUnlink_Advanced.Enabled = linked
    End Sub
#End Region

#Region "Projets (.chp)"
    ''' <summary>
    ''' Ecrit le projet de la transcription dans une archive .chp, celle que btnProjectImport relit :
    ''' un en-tête de lignes clé=valeur terminé par &lt;END&gt;, puis les fichiers à la suite, dans
    ''' l'ordre de leurs longueurs dans l'en-tête (le texte, puis pour chaque image : l'image, sa
    ''' sauvegarde, ses repères et leur sauvegarde), avec les réglages d'encre de chaque image.
    ''' </summary>
    Private Sub ProjectExport(textFile As String, projectFile As String)
        Dim images As New List(Of String)
        If Not IsNothing(listOfImages) Then images.AddRange(listOfImages.Where(Function(f) File.Exists(f)))
        If Not IsNothing(mediaList) AndAlso mediaIndex >= 0 AndAlso mediaIndex <= UBound(mediaList) Then
            If Not images.Contains(mediaList(mediaIndex).filePath) Then images.Add(mediaList(mediaIndex).filePath)
            WriteMarkersForMediaFile(mediaList(mediaIndex).filePath, markersList, True)
        End If
        If rtfIsDirty And textFile <> noTranscription Then RTFSaveFile()

        Dim header As New StringBuilder
        Dim payloads As New List(Of String)
        If textFile <> noTranscription AndAlso File.Exists(textFile) Then
            header.Append("text=" & textFile & vbCrLf)
            header.Append("textLength=" & New FileInfo(textFile).Length & vbCrLf)
            payloads.Add(textFile)
        End If
        For Each thisImage As String In images
            Dim slot As String = ""
            Dim backupFile As String = ChpExtUtils.RetrieveBackup(thisImage, slot)
            Dim markerFile As String = RetrieveMarkerFile(thisImage, slot)
            Dim backupMarkerFile As String = RetrieveMarkerBackupFile(thisImage, slot)
            header.Append("image=" & thisImage & vbCrLf)
            header.Append("imageLength=" & New FileInfo(thisImage).Length & vbCrLf)
            payloads.Add(thisImage)
            For Each part As KeyValuePair(Of String, String) In {New KeyValuePair(Of String, String)("backImageLength=", backupFile),
                                                                 New KeyValuePair(Of String, String)("markersLength=", markerFile),
                                                                 New KeyValuePair(Of String, String)("backMarkersLength=", backupMarkerFile)}
                If Len(part.Value) > 1 AndAlso File.Exists(part.Value) Then
                    header.Append(part.Key & New FileInfo(part.Value).Length & vbCrLf)
                    payloads.Add(part.Value)
                Else
                    header.Append(part.Key & "0" & vbCrLf)
                End If
            Next
            For parameter As Integer = 0 To 16
                Dim value As Integer = INKESTIMATORDEFAULT(parameter)
                If slot <> "" Then
                    Dim stored As Integer = CInt(ChpExtUtils.RegistryFileSlotRead(CInt(Val(slot)), "Advanced_Ink_Parameter_" & Format(parameter, "00"), -1))
                    If stored > -1 Then value = stored
                End If
                header.Append("Advanced_Ink_Parameter_" & Format(parameter, "00") & "=" & value & vbCrLf)
            Next
        Next
        header.Append("<END>" & vbCrLf)

        Try
            Using archive As New FileStream(projectFile, FileMode.Create)
                Dim headerBytes() As Byte = New UTF8Encoding(False).GetBytes(header.ToString)
                archive.Write(headerBytes, 0, headerBytes.Length)
                For Each payload As String In payloads
                    Dim content() As Byte = File.ReadAllBytes(payload)
                    archive.Write(content, 0, content.Length)
                Next
            End Using
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & projectFile, MsgBoxStyle.Critical, appName)
        End Try
    End Sub

    ''' <summary>Copie les length octets suivants du flux dans un nouveau fichier.</summary>
    Private Sub ExtractFileFromStream(source As FileStream, length As Integer, targetFile As String)
        Dim content(Math.Max(0, length) - 1) As Byte
        Dim done As Integer = 0
        While done < length
            Dim count As Integer = source.Read(content, done, length - done)
            If count = 0 Then Exit While
            done += count
        End While
        File.WriteAllBytes(targetFile, content.Take(done).ToArray)
    End Sub

    ''' <summary>Un fichier de repères importé désigne son image et, à la place de l'ancienne, la transcription importée.</summary>
    Private Sub ReplacePointedFileInMarkers(markerFile As String, oldTextFile As String, newTextFile As String, imageFile As String)
        Dim importedMarkers() As markerItem = Nothing
        If Not MarkersReadFromFile(importedMarkers, markerFile, True) Then Exit Sub
        If Not IsNothing(importedMarkers) Then
            For Each thisMarker As markerItem In importedMarkers
                If Not IsNothing(thisMarker) AndAlso String.Compare(thisMarker.linkedToTranscription, oldTextFile, True) = 0 Then
                    thisMarker.linkedToTranscription = newTextFile
                End If
            Next
        End If
        MarkersWriteToFile(importedMarkers, markerFile, imageFile, True)
    End Sub
#End Region

End Class
