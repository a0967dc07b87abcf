Imports System.IO

''' <summary>
''' La liste des médias : l'arbre des dossiers (usrFolders) et les images du dossier ouvert. frmMain
''' la remplit (SetMediaList, SelectedMediaSet) ; l'image choisie lui revient par LoadMedia, ses
''' transcriptions par LoadText.
''' </summary>
Public Class frmMediaList

    Public Event LoadMedia(fileName As String)
    Public Event LoadText(fileName As String)
    ''' <summary>The files of a folder were changed from this list: frmMain.ProjectImport.vb rebuilds its media list.</summary>
    Public Event ModifiedDirectory(directoryName As String)

    Private mediaShown() As mediaItem
    ''' <summary>The mediaItemComparer mode of the column the list is sorted on: 0 name, 1 date, 2 size, 3 type.</summary>
    Private sortColumn As Integer = 0
    Private sortAscending As Boolean = True

    ''' <summary>
    ''' Shows the media of frmMain's list (Nothing: none). selectFirst selects the first one;
    ''' foldersBuild fills the folder tree, which frmMain asks for while the tree is empty.
    ''' </summary>
    Public Sub SetMediaList(mediaList() As mediaItem, selectFirst As Boolean, foldersBuild As Boolean)
        If foldersBuild Then
            usrFolders.foldersClear()
            usrFolders.populate()
        End If
        mediaShown = If(IsNothing(mediaList), Nothing, CType(mediaList.Clone, mediaItem()))
        ListFill()
        If selectFirst And lvMedia.Items.Count > 0 Then lvMedia.Items(0).Selected = True
    End Sub

    ''' <summary>Selects the row of a media (the one frmMain shows).</summary>
    Public Sub SelectedMediaSet(fileName As String)
        For Each row As ListViewItem In lvMedia.Items
            If String.Equals(CStr(row.Tag), fileName, StringComparison.OrdinalIgnoreCase) Then
                row.Selected = True
                row.Focused = True
                row.EnsureVisible()
                Exit For
            End If
        Next
    End Sub

    Private Sub ListFill()
        lvMedia.BeginUpdate()
        lvMedia.Items.Clear()
        lblFolder.Text = ""
        If Not IsNothing(mediaShown) Then
            Array.Sort(mediaShown, New mediaItemComparer(sortColumn, sortAscending))
            For Each media As mediaItem In mediaShown
                Dim row As ListViewItem = lvMedia.Items.Add(Path.GetFileName(media.filePath))
                row.SubItems.Add(media.fileDate.ToString("g"))
                row.SubItems.Add(FileSizeFormat(media.fileSize))
                row.SubItems.Add(media.fileType)
                row.Tag = media.filePath
            Next
            lblFolder.Text = apiMessages_1086 & Path.GetDirectoryName(mediaShown(0).filePath) & " : " & mediaShown.Length & " " & If(mediaShown.Length > 1, apiMessages_1083, apiMessages_1084)
        End If
        lvMedia.EndUpdate()
    End Sub

    ''' <summary>A folder picked in the tree: its media are listed.</summary>
    Private Sub usrFolders_selectedFolder(thisNode As TreeNode) Handles usrFolders.selectedFolder
        Dim folderMedia() As mediaItem = Nothing
        MediaListBuild(folderMedia, thisNode.Name.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar)
        mediaShown = folderMedia
        ListFill()
    End Sub

    Private Sub lvMedia_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lvMedia.ColumnClick
        sortAscending = Not (e.Column = sortColumn And sortAscending)
        sortColumn = e.Column
        ListFill()
    End Sub

    Private Sub btnLoadMedia_Click(sender As Object, e As EventArgs) Handles btnLoadMedia.Click, lvMedia.ItemActivate
        If lvMedia.SelectedItems.Count = 0 Then Exit Sub
        Dim fileName As String = CStr(lvMedia.SelectedItems(0).Tag)
        ' lastLoadedMedia (set by frmMain when it opens the list) is shown already: it is not loaded again.
        If fileName = lastLoadedMedia Then
            Hide()
        Else
            RaiseEvent LoadMedia(fileName)
        End If
    End Sub

    Private Sub btnLoadText_Click(sender As Object, e As EventArgs) Handles btnLoadText.Click
        If lvMedia.SelectedItems.Count > 0 Then RaiseEvent LoadText(CStr(lvMedia.SelectedItems(0).Tag))
    End Sub

    Private Sub frmMediaList_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then SetLanguage()
    End Sub

    Private Sub SetLanguage()
        Text = apiMessages_1082 ' Liste des images disponibles
        btnLoadMedia.Text = apiMessages_1076
        btnLoadText.Text = apiMessages_1077
        clnName.Text = apiMessages_1063
        clnDate.Text = apiMessages_1239
        clnSize.Text = apiMessages_20
        clnType.Text = apiMessages_1240
    End Sub

End Class
