Imports System.IO

''' <summary>
''' Choice of an image of a folder, with its preview. An image that already has markers of its
''' own is flagged (it belongs to another project) and cannot be chosen.
''' </summary>
Partial Public Class frmChooseImage
    Inherits System.Windows.Forms.Form

    Public answer As MsgBoxResult = MsgBoxResult.Cancel
    Public selectedImage As String = ""

    Public Sub SetFolder(folder As String)
        Dim images() As mediaItem = Nothing

        answer = MsgBoxResult.Cancel
        selectedImage = ""
        SetLanguage()
        lstImages.Items.Clear()
        MediaListBuild(images, folder.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar)
        If Not IsNothing(images) Then
            For Each image As mediaItem In images
                lstImages.Items.Add(New itemTag(Path.GetFileName(image.filePath), image.filePath))
            Next
        End If
    End Sub

    Private Sub SetLanguage()
        Me.Text = apiMessages_166
        btnChoose.Text = apiMessages_1490
        btnCancel.Text = apiMessages_80
    End Sub

    ''' <summary>True when the image has a marker file already.</summary>
    Private Shared Function IsInUse(imageFile As String) As Boolean
        Dim slotId As String = ""
        Dim markerFile As String = RetrieveMarkerFile(imageFile, slotId)
        Return markerFile <> "" And markerFile <> "*"
    End Function

    Private Sub lstImages_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstImages.SelectedIndexChanged
        If Not IsNothing(pctPreview.Image) Then pctPreview.Image.Dispose()
        pctPreview.Image = Nothing
        lblInUse.Text = ""
        If IsNothing(lstImages.SelectedItem) Then Exit Sub
        Dim imageFile As String = CType(lstImages.SelectedItem, itemTag).tag
        ' Read through a stream, so the file is not kept locked.
        If tryPicture(imageFile, False, False) = 0 Then
            Using fs As New FileStream(imageFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                pctPreview.Image = New Bitmap(Image.FromStream(fs))
            End Using
        End If
        If IsInUse(imageFile) Then lblInUse.Text = apiMessages_167
    End Sub

    Private Sub btnChoose_Click(sender As Object, e As EventArgs) Handles btnChoose.Click, lstImages.DoubleClick
        If IsNothing(lstImages.SelectedItem) OrElse Len(lblInUse.Text) > 0 Then Exit Sub
        selectedImage = CType(lstImages.SelectedItem, itemTag).tag
        answer = MsgBoxResult.Ok
        Hide()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Hide()
    End Sub
End Class
