Imports System.ComponentModel
Imports System.IO
Imports ChpExt

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Impression"
    ''' <summary>Ce qui s'imprime est la transcription (whatToPrint 2) : le document et les dialogues la prennent.</summary>
    Private Sub btnPrintDialog_Click(sender As Object, e As EventArgs)
        whatToPrint = 2
        prnMainPrintDocument.DocumentName = If(rtfFileName = noTranscription, appName, Path.GetFileName(rtfFileName))
        PrinterRefresh()
        dlgPageSetup.Document = prnMainPrintDocument
        dlgPrint.Document = prnMainPrintDocument
    End Sub

    ''' <summary>Ce qui s'imprime est l'image ouverte (whatToPrint 1).</summary>
    Private Sub btnPrintDocument_All_Click(sender As Object, e As EventArgs) Handles btnPrintDocument_All.Click
        whatToPrint = 1
        If Not IsNothing(mediaList) AndAlso mediaIndex >= 0 AndAlso mediaIndex <= UBound(mediaList) Then
            prnMainPrintDocument.DocumentName = Path.GetFileName(mediaList(mediaIndex).filePath)
        End If
        PrinterRefresh()
        dlgPageSetup.Document = prnMainPrintDocument
        dlgPrint.Document = prnMainPrintDocument
        PrintImagePrepare()
    End Sub

    ''' <summary>Aperçu avant impression de l'image (le même que celui du menu Image).</summary>
    Private Sub mnuDocPrintPreview_All_Click(sender As Object, e As EventArgs) Handles mnuDocPrintPreview_All.Click
        mnuMediaPrintPreview_Click(sender, e)
    End Sub

    ''' <summary>Imprime la transcription sur l'imprimante choisie.</summary>
    Private Sub mnuTranscriptPrint_Click(sender As Object, e As EventArgs)
        If whatToPrint = 2 And rtfFileName = noTranscription And rtfExtTranscript.TextLength = 0 Then Exit Sub
        HideAllTopMost()
        Try
            If dlgPrint.ShowDialog() = DialogResult.OK Then
                morePage = 0
                prnMainPrintDocument.Print()
            End If
        Catch ex As Exception
            MsgBox(apiMessages_395 & vbCrLf & ex.Message, MsgBoxStyle.Critical, appName & " - " & apiMessages_395)
        End Try
        RestoreTopMost()
    End Sub
#End Region

#Region "Courrier"
    ''' <summary>
    ''' Envoie au support le journal (celui préparé dans lastLog, sinon celui de la session) avec le
    ''' commentaire de l'utilisateur et les fichiers joints (fenêtre d'incident), par bgwMainMail.
    ''' </summary>
    Public Sub LogSend(attachedFiles As List(Of String), userComments As String)
        While bgwMainMail.IsBusy
            My.Application.DoEvents()
        End While
        logMailContainer = New mailContainer
        logMailContainer.mailUserName = licenceServerAddress
        logMailContainer.mailPassword = licenceServerPassword
        logMailContainer.mailPort = 587
        logMailContainer.mailServer = licenceServerSmtp
        logMailContainer.mailRecipients.Add(licenceServerAddress)
        logMailContainer.mailfromEmailAddress = licenceServerAddress
        logMailContainer.mailSubject = "LOG - " & If(IsNothing(mainLicence_V2015), "", mainLicence_V2015.mail & " ") & appName & " " &
                                       String.Format("Version {0}", My.Application.Info.Version.ToString)
        logMailContainer.mailBody = userComments & vbCrLf & vbCrLf & "OS=" & Environment.OSVersion.ToString & vbCrLf &
                                    "Lang=" & GetLanguagePrefix() & vbCrLf & vbCrLf & If(Len(lastLog) > 0, lastLog, LogRead(1))
        If Not IsNothing(attachedFiles) Then logMailContainer.mailAttachments.AddRange(attachedFiles)
        logMailSendSilent = False
        bgwMainMail.RunWorkerAsync()
    End Sub

    Private Sub bgwMainMail_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgwMainMail.DoWork
        e.Result = MailSend(logMailContainer)
    End Sub

    ''' <summary>Le rapport de mise à jour part en silence ; un envoi demandé par l'utilisateur lui dit ce qu'il en est.</summary>
    Private Sub bgwMainMail_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgwMainMail.RunWorkerCompleted
        Dim sendError As Exception = If(IsNothing(e.Error), TryCast(e.Result, Exception), e.Error)
        logMailStatus = If(IsNothing(sendError), 1, 2)
        If Not IsNothing(sendError) Then ChpExtUtils.LogAddEntry("bgwMainMail: " & sendError.Message, 1)
        If Not logMailSendSilent Then
            MsgBox(If(IsNothing(sendError), apiMessages_986 & vbCrLf & apiMessages_987, apiMessages_976 & vbCrLf & sendError.Message), If(IsNothing(sendError), MsgBoxStyle.Information, MsgBoxStyle.Exclamation), appName)
        End If
    End Sub
#End Region

End Class
