''' <summary>Prise de notes pendant les captures d'écran : une note en texte riche, enregistrée en RTF.</summary>
Public Class frmQNote

    Private Sub btnNoteSave_Click(sender As Object, e As EventArgs) Handles btnNoteSave.Click
        If dlgNoteSave.ShowDialog = DialogResult.OK Then rtbNote.SaveFile(dlgNoteSave.FileName, RichTextBoxStreamType.RichText)
    End Sub

    Private Sub frmQNote_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        Text = apiMessages_1875 ' Prise de notes
        btnNoteSave.Text = apiMessages_1902
        dlgNoteSave.Filter = apiMessages_1907
    End Sub

End Class
