Imports System.ComponentModel
Imports System.IO

''' <summary>
''' Folder tree (the user's folders, then each drive). Each node's Name is the folder's full path;
''' subfolders are read when a node opens. bgwFoldersUpdate counts, in the background, the files
''' of fileExtensionsList that each shown folder holds and writes the count after its name.
''' selectedFolder is raised when the user picks a folder.
''' </summary>
Public Class usrFolders

    Public Event selectedFolder(thisNode As TreeNode)

    ''' <summary>The files counted, e.g. "*.pdf" or ".jpg;.png" (empty: no count).</summary>
    Public Property fileExtensionsList As String = ""

    Private Const PLACEHOLDER As String = "?"
    Private foldersToCount As New List(Of String)

    Public Sub foldersClear()
        trvFolders.Nodes.Clear()
        SyncLock foldersToCount
            foldersToCount.Clear()
        End SyncLock
    End Sub

    ''' <summary>Puts the roots in the tree; bgwFoldersUpdate then counts their files.</summary>
    Public Sub populate()
        Dim roots As New List(Of String) From {
            Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments),
            Environment.GetFolderPath(Environment.SpecialFolder.Desktop),
            Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)}
        For Each drive As DriveInfo In DriveInfo.GetDrives()
            If drive.IsReady AndAlso (drive.DriveType = DriveType.Fixed OrElse drive.DriveType = DriveType.Removable OrElse drive.DriveType = DriveType.Network) Then roots.Add(drive.RootDirectory.FullName)
        Next
        For Each root As String In roots
            If root <> "" AndAlso Directory.Exists(root) AndAlso trvFolders.Nodes.Find(root, False).Length = 0 Then
                AddFolderNode(trvFolders.Nodes, root, root)
            End If
        Next
    End Sub

    Private Sub AddFolderNode(nodes As TreeNodeCollection, folder As String, text As String)
        Dim node As TreeNode = nodes.Add(folder, text)
        Try
            If VisibleSubFolders(folder).Any() Then node.Nodes.Add(PLACEHOLDER)
        Catch ex As Exception
            ' A folder that cannot be read shows without children.
        End Try
        SyncLock foldersToCount
            foldersToCount.Add(folder)
        End SyncLock
    End Sub

    ''' <summary>Reads the subfolders of a node the first time it opens and counts their files.</summary>
    Private Sub trvFolders_BeforeExpand(sender As Object, e As TreeViewCancelEventArgs) Handles trvFolders.BeforeExpand
        If e.Node.Nodes.Count <> 1 OrElse e.Node.Nodes(0).Name <> "" OrElse e.Node.Nodes(0).Text <> PLACEHOLDER Then Return
        e.Node.Nodes.Clear()
        Try
            For Each subFolder As String In VisibleSubFolders(e.Node.Name).OrderBy(Function(f) f, StringComparer.OrdinalIgnoreCase)
                AddFolderNode(e.Node.Nodes, subFolder, Path.GetFileName(subFolder))
                ShowCount(subFolder, CountFiles(subFolder))
            Next
        Catch ex As Exception
            ' Unreadable folder: no children.
        End Try
    End Sub

    Private Function VisibleSubFolders(folder As String) As IEnumerable(Of String)
        Return Directory.EnumerateDirectories(folder).Where(Function(d) (New DirectoryInfo(d).Attributes And FileAttributes.Hidden) = 0)
    End Function

    Private Sub trvFolders_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles trvFolders.AfterSelect
        RaiseEvent selectedFolder(e.Node)
    End Sub

    ''' <summary>The number of files of fileExtensionsList directly in a folder (-1: no count).</summary>
    Private Function CountFiles(folder As String) As Integer
        Dim extensions As List(Of String) = fileExtensionsList.Split({";"c, ","c, "|"c, " "c}, StringSplitOptions.RemoveEmptyEntries).
            Select(Function(x) "." & x.TrimStart("*"c, "."c).ToLower()).ToList()
        If extensions.Count = 0 Then Return -1
        Try
            Return Directory.EnumerateFiles(folder).Count(Function(f) extensions.Contains(Path.GetExtension(f).ToLower()))
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>"Documents (3)" for a folder holding 3 such files.</summary>
    Private Sub ShowCount(folder As String, count As Integer)
        If count < 1 Then Return
        For Each node As TreeNode In trvFolders.Nodes.Find(folder, True)
            node.Text = If(node.Parent Is Nothing, folder, Path.GetFileName(folder)) & " (" & count & ")"
        Next
    End Sub

    Private Sub bgwFoldersUpdate_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgwFoldersUpdate.DoWork
        Dim folders() As String
        SyncLock foldersToCount
            folders = foldersToCount.ToArray()
        End SyncLock
        For Each folder As String In folders
            If bgwFoldersUpdate.CancellationPending Then
                e.Cancel = True
                Return
            End If
            bgwFoldersUpdate.ReportProgress(0, New KeyValuePair(Of String, Integer)(folder, CountFiles(folder)))
        Next
    End Sub

    Private Sub bgwFoldersUpdate_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bgwFoldersUpdate.ProgressChanged
        Dim result As KeyValuePair(Of String, Integer) = e.UserState
        ShowCount(result.Key, result.Value)
    End Sub

End Class
