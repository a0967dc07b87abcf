''' <summary>
''' Aperçu d'une image traitée (l'aperçu des paramètres d'encre de la fenêtre principale). Avec une
''' liste d'images (imageList), il passe de l'une à l'autre ; l'image montrée peut être enregistrée
''' sous un autre nom.
''' </summary>
Partial Public Class frmInkPreview
    Inherits System.Windows.Forms.Form

    ''' <summary>Media files the preview can show in turn; Nothing for a single processed image.</summary>
    Public imageList As List(Of String)
    Private imageIndex As Integer = -1

    ''' <summary>Shows the next media of imageList, after the last one the first again.</summary>
    Private Sub btnMediaLoad_Click(sender As Object, e As EventArgs) Handles btnMediaLoad.Click
        If IsNothing(imageList) OrElse imageList.Count = 0 Then Exit Sub
        imageIndex = (imageIndex + 1) Mod imageList.Count
        pnlBusy.Visible = True
        pnlPreview.SecuredSetImageFromFileName(imageList(imageIndex))
        lblMediaName.Text = IO.Path.GetFileName(imageList(imageIndex))
        pnlBusy.Visible = False
    End Sub

    Private Sub btnSaveMediaAs_Click(sender As Object, e As EventArgs) Handles btnSaveMediaAs.Click
        If IsNothing(pnlPreview.GetImage()) Then Exit Sub
        If dlgSaveMediaAs.ShowDialog() = DialogResult.OK Then
            pnlPreview.SaveImage(dlgSaveMediaAs.FileName)
        End If
    End Sub

    ''' <summary>Keeps the busy notice in the middle of the preview.</summary>
    Private Sub frmInkPreview_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        pnlBusy.Location = New Point((ClientSize.Width - pnlBusy.Width) \ 2, (ClientSize.Height - pnlBusy.Height) \ 2)
        pnlBusy.BringToFront()
    End Sub

    Private Sub frmInkPreview_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Texts are left as designed until the program has chosen its language.
        If Me.Visible And Not IsNothing(apiMessages_509) Then
            Me.Text = apiMessages_509
            btnMediaLoad.Text = apiMessages_1365
            btnSaveMediaAs.Text = apiMessages_1075
            dlgSaveMediaAs.Title = apiMessages_1608
        End If
    End Sub

End Class
