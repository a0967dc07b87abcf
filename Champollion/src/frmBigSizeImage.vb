''' <summary>
''' Avertissement avant le chargement d'une image de grande taille : la charger quand même, en copie
''' réduite ou en partie (rdLoad…), et s'en souvenir (chkRemember).
''' frmIncidentReport.SkinColors.vb ne fait que l'inscrire pour l'habillage.
''' </summary>
Public Class frmBigSizeImage

    Private Sub frmBigSizeImage_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        Text = apiMessages_1813 ' Image de grande taille
        lblWarning.Text = apiMessages_1807 & apiMessages_1808
        rdLoadAnyway.Text = apiMessages_1810
        rdLoadReduced.Text = apiMessages_1811
        rdLoadPortion.Text = apiMessages_1812
        chkRemember.Text = apiMessages_1809
        btnOK.Text = apiMessages_107
    End Sub

End Class
