Imports System.IO
Imports ChpExt

''' <summary>
''' Markers whose image is gone (renamed, moved or deleted): the media slots of the registry whose
''' file no longer exists but whose marker file does. The user links such markers to another
''' image (chosen with frmChooseImage), or deletes them.
''' </summary>
Partial Public Class frmMarkersReLink
    Inherits System.Windows.Forms.Form

    Private Sub SetLanguage()
        Me.Text = apiMessages_814
        clnFormerImage.Text = apiMessages_813
        clnMarkersCount.Text = apiMessages_1056
        clnTranscriptions.Text = apiMessages_812
        btnLink.Text = apiMessages_148
        btnDelete.Text = apiMessages_809
        btnClose.Text = apiMessages_527
    End Sub

    ''' <summary>Lists the orphan marker sets; the slots are read from 1 up to the first empty one.</summary>
    Private Sub MarkerSetsFill()
        Dim slot As Integer = 1
        Dim mediaFile, markerFile As String

        lvMarkerSets.Items.Clear()
        Do
            mediaFile = CStr(ChpExtUtils.RegistryFileSlotRead(slot, "file", ""))
            If mediaFile = "" Then Exit Do
            markerFile = CStr(ChpExtUtils.RegistryFileSlotRead(slot, "marker", ""))
            If mediaFile <> "<free>" AndAlso Not File.Exists(mediaFile) AndAlso markerFile <> "" AndAlso File.Exists(markerFile) Then
                Dim markers() As markerItem = Nothing
                MarkersReadFromFile(markers, markerFile, True)
                Dim lvi As ListViewItem = lvMarkerSets.Items.Add(mediaFile)
                lvi.SubItems.Add(If(IsNothing(markers), 0, markers.Length).ToString)
                lvi.SubItems.Add(String.Join(", ", FindAllLinkedTranscriptions(mediaFile, markers).Select(Function(t) Path.GetFileName(t))))
                lvi.Tag = slot
            End If
            slot += 1
        Loop
    End Sub

    Private Sub frmMarkersReLink_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        SetLanguage()
        MarkerSetsFill()
    End Sub

    ''' <summary>
    ''' The slot takes the new image, and the marker file's picture= line names it. The image is
    ''' chosen in the former image's folder when it still exists.
    ''' </summary>
    Private Sub btnLink_Click(sender As Object, e As EventArgs) Handles btnLink.Click
        Dim slot As Integer
        Dim folder, markerFile As String
        Dim markers() As markerItem = Nothing

        If lvMarkerSets.SelectedItems.Count = 0 Then Exit Sub
        slot = CInt(lvMarkerSets.SelectedItems(0).Tag)
        folder = Path.GetDirectoryName(lvMarkerSets.SelectedItems(0).Text.Replace("\", Path.DirectorySeparatorChar))
        If Not Directory.Exists(folder) Then
            If dlgFolders.ShowDialog() <> DialogResult.OK Then Exit Sub
            folder = dlgFolders.SelectedPath
        End If
        frmChooseImage.SetFolder(folder)
        frmChooseImage.ShowDialog()
        If frmChooseImage.answer <> MsgBoxResult.Ok Then Exit Sub

        markerFile = CStr(ChpExtUtils.RegistryFileSlotRead(slot, "marker", ""))
        MarkersReadFromFile(markers, markerFile, True)
        ChpExtUtils.RegistryFileSlotWrite(slot, "file", frmChooseImage.selectedImage)
        MarkersWriteToFile(markers, markerFile, frmChooseImage.selectedImage, False)
        MarkerSetsFill()
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If lvMarkerSets.SelectedItems.Count = 0 Then Exit Sub
        If MsgBox(apiMessages_821 & vbCrLf & apiMessages_822, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, apiMessages_823) <> MsgBoxResult.Yes Then Exit Sub
        RegistrySlotRewrite(lvMarkerSets.SelectedItems(0).Text, True)
        MarkerSetsFill()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Hide()
    End Sub
End Class
