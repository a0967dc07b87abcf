''' <summary>
''' Numérotation rapide des lignes : le premier numéro de ligne (numFirstLine), validé par OK.
''' frmIncidentReport.SkinColors.vb ne fait que l'inscrire pour l'habillage.
''' </summary>
Public Class frmLineNumber

    Private Sub frmLineNumber_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        Text = apiMessages_1430 ' Numérotation rapide des lignes
        lblFirstLine.Text = apiMessages_1428
        btnOK.Text = apiMessages_107
        btnCancel.Text = apiMessages_80
    End Sub

End Class
