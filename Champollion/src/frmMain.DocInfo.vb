Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Informations sur le projet"
    ''' <summary>Les informations sont celles d'une transcription : le menu sert dès qu'une est ouverte.</summary>
    Private Sub mnuProject_DropDownOpening(sender As Object, e As EventArgs) Handles mnuProject.DropDownOpening
        mnuDocInfo.Enabled = (rtfFileName <> noTranscription)
    End Sub

    ''' <summary>
    ''' Montre les informations de la transcription ouverte (ses métadonnées) ; celles enregistrées dans
    ''' frmDocumentInfo reviennent dans les métadonnées, et le texte est alors à enregistrer.
    ''' </summary>
    Private Sub mnuDocInfo_Click(sender As Object, e As EventArgs) Handles mnuDocInfo.Click
        Dim thisDocInfo As New docInfoItem(rtfFileName, rtfExtTranscript.metaData)

        thisDocInfo.pageWidth = GetPageWidth(True)
        While bgwBuildListOfLinks.IsBusy
            My.Application.DoEvents()
        End While
        thisDocInfo.listOfLinkedImages = listOfImages
        frmDocumentInfo.SetDocInformation(thisDocInfo)

        HideAllTopMost()
        If frmDocumentInfo.ShowDialog(Me) = DialogResult.OK Then
            rtfExtTranscript.metaData = frmDocumentInfo.result
            rtfIsDirty = True
            FileNamesUpdate(mediaIndex, rtfFileName)
        End If
        RestoreTopMost()
    End Sub
#End Region

End Class
