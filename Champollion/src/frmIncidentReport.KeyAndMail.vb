Imports System.ComponentModel

Partial Public Class frmIncidentReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Avoids handling the key boxes' TextChanged while KeyInputHandle rewrites a box.
    ''' </summary>
    Private keyInputLock As Boolean

    ''' <summary>
    ''' A pasted number (25 characters, with or without separators) must get through to TextChanged,
    ''' which then spreads it over the five boxes of five. The support report takes attachments
    ''' (btnAddFile, FileSizeCheck): their controls, hidden in the designer, are shown.
    ''' </summary>
    Private Sub frmIncidentReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each keyBox As TextBox In {txtKey1, txtKey2, txtKey3, txtKey4, txtKey5}
            keyBox.MaxLength = 29
        Next
        For Each attachmentControl As Control In {lblAddFiles, btnAddFile, btnRemoveFile, lstAttachedFiles, lblFileSize}
            attachmentControl.Visible = True
        Next
    End Sub

    ''' <summary>
    ''' This window is shown modal and never closes: Apply, Cancel, the report and the closing box hide it.
    ''' Under Mono it shows again the page it was hidden on, whatever page was chosen meanwhile, and once
    ''' hidden it leaves the other windows disabled (only Close gives them back): the page chosen is
    ''' shown, and the other windows are given back.
    ''' </summary>
    Private Sub frmIncidentReport_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        Dim shownIndex As Integer = tabMain.SelectedIndex

        If Me.Visible Then
            tabMain.SelectedIndex = If(shownIndex = 1, 3, 1)
            tabMain.SelectedIndex = shownIndex
        ElseIf Me.Modal Then
            For Each openForm As Form In Application.OpenForms
                If openForm IsNot Me Then openForm.Enabled = True
            Next
        End If
    End Sub

#Region "Navigation"
    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        If GetTabIndex() > 0 Then SetTab(CType(GetTabIndex() - 1, tabList))
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        If GetTabIndex() < tabMain.TabCount - 1 Then SetTab(CType(GetTabIndex() + 1, tabList))
    End Sub
#End Region

#Region "Licence key"
    ''' <summary>
    ''' What is typed or pasted in a key box is put in upper case and kept to the licence alphabet
    ''' (cBase32Alphabet without its padding); what overflows the five characters of a box goes on to
    ''' the next box, and a full box hands the focus on. btnKeyValidate shows once all five are full.
    ''' </summary>
    Private Sub KeyInputHandle(sender As Object, e As EventArgs) Handles txtKey1.TextChanged, txtKey2.TextChanged, txtKey3.TextChanged, txtKey4.TextChanged, txtKey5.TextChanged
        Dim keyBoxes() As TextBox = {txtKey1, txtKey2, txtKey3, txtKey4, txtKey5}
        Dim thisBox As TextBox = CType(sender, TextBox)
        Dim boxIndex As Integer = Array.IndexOf(keyBoxes, thisBox)
        Dim keyText As String = ""

        If keyInputLock Then Exit Sub

        For Each c As Char In UCase(thisBox.Text)
            Dim alphabetIndex As Integer = InStr(cBase32Alphabet, c)
            If alphabetIndex > 0 And alphabetIndex < 34 Then keyText = keyText & c
        Next

        keyInputLock = True
        If thisBox.Text <> Mid(keyText, 1, 5) Then
            thisBox.Text = Mid(keyText, 1, 5)
            thisBox.SelectionStart = thisBox.TextLength
        End If
        keyInputLock = False

        If Len(keyText) > 5 And boxIndex < 4 Then keyBoxes(boxIndex + 1).Text = Mid(keyText, 6)

        btnKeyValidate.Visible = keyBoxes.All(Function(keyBox) keyBox.TextLength = 5)

        If thisBox.Focused And thisBox.TextLength = 5 Then
            If btnKeyValidate.Visible Then
                btnKeyValidate.Select()
            ElseIf boxIndex < 4 Then
                keyBoxes(boxIndex + 1).Select()
            End If
        End If
    End Sub

    Private Sub btnKeyValidate_Click(sender As Object, e As EventArgs) Handles btnKeyValidate.Click
        modeAuto = False
        keyValidateHandle()
    End Sub
#End Region

#Region "Request fields"
    Private Sub txtComments_TextChanged(sender As Object, e As EventArgs) Handles txtComments.TextChanged
        Dim remaining As Integer = txtComments.MaxLength - txtComments.TextLength

        Select Case remaining
            Case Is < 1
                lblRemainingCharacters.Text = apiMessages_1472
            Case 1
                lblRemainingCharacters.Text = apiMessages_1473
            Case Else
                lblRemainingCharacters.Text = remaining & apiMessages_1474
        End Select
    End Sub

    ''' <summary>
    ''' A name other than the licence's makes a new request void the licence (btnRequestByMail warns);
    ''' LicenceInitialize fills these boxes from the licence, which changes nothing.
    ''' </summary>
    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        NameFieldsCheck()
    End Sub

    Private Sub txtSurname_TextChanged(sender As Object, e As EventArgs) Handles txtSurname.TextChanged
        NameFieldsCheck()
    End Sub

    Private Sub NameFieldsCheck()
        If IsNothing(mainLicence_V2015) Then Exit Sub
        fieldsAreModified = (txtName.Text <> mainLicence_V2015.name Or txtSurname.Text <> mainLicence_V2015.surname)
    End Sub
#End Region

#Region "Mail"
    Private Sub bgwSendMail_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgwSendMail.DoWork
        e.Result = MailSend(CType(e.Argument, mailContainer))
    End Sub

    ''' <summary>
    ''' The request is received (not said when quietMail), or it was not sent: the user is told how to
    ''' mail it to the support, the data being put on the clipboard.
    ''' </summary>
    Private Sub bgwSendMail_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgwSendMail.RunWorkerCompleted
        Dim sendError As Exception = If(e.Error, TryCast(e.Result, Exception))

        pnlSending.Visible = False
        If IsNothing(sendError) Then
            If Not quietMail Then MsgBox(MailReport(Nothing), MsgBoxStyle.Information, apiMessages_1485)
        Else
            If Len(LastUserMessage) > 0 Then Clipboard.SetText(LastUserMessage)
            MsgBox(MailReport(sendError), MsgBoxStyle.Exclamation, apiMessages_1485)
        End If
    End Sub
#End Region

End Class
