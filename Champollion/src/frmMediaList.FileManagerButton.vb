Imports System.IO

Partial Public Class frmMediaList

    ''' <summary>The file manager's button: the list's designer has no control for it.</summary>
    Private WithEvents btnFileManager As ToolStripButton

    Private Sub frmMediaList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        btnFileManager = New ToolStripButton(apiMessages_784, My.Resources.grp_filemanager)
        tsList.Items.Add(btnFileManager)
    End Sub

    ''' <summary>
    ''' The file manager works on the media selected (all those listed when one or none is). Once
    ''' it has changed their folder, the list reads it again and the main window is told.
    ''' </summary>
    Private Sub btnFileManager_Click(sender As Object, e As EventArgs) Handles btnFileManager.Click
        Dim rows As IEnumerable = If(lvMedia.SelectedItems.Count > 1, CType(lvMedia.SelectedItems, IEnumerable), lvMedia.Items)
        Dim files As List(Of String) = rows.Cast(Of ListViewItem).Select(Function(row) CStr(row.Tag)).ToList()
        If files.Count = 0 Then Exit Sub
        Dim folder As String = Path.GetDirectoryName(files(0))
        Using manager As New frmFileManager
            manager.fileList = files
            manager.ShowDialog(Me)
            If manager.GetModifiedDirectory() Then
                usrFolders_selectedFolder(New TreeNode With {.Name = folder})
                RaiseEvent ModifiedDirectory(folder)
            End If
        End Using
    End Sub

End Class
