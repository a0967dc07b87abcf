Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports ChpExt.ChpExtUtils

Partial Public Class frmIncidentReport
    Inherits System.Windows.Forms.Form

#Region "Common"
    ''' <summary>
    ''' Maps the selected page of tabMain to tabList in page order: 0 is language, 1 report, 2 skin
    ''' and 3 licence. Any other index falls back to tabLanguage, including -1 when no page is
    ''' selected.
    ''' </summary>
    Public Function GetTab() As tabList

        Select Case Me.tabMain.SelectedIndex
            Case 0
                Return tabList.tabLanguage
            Case 1
                Return tabList.tabReport
            Case 2
                Return tabList.tabSkin
            Case 3
                Return tabList.tabLicence
            Case Else
                Return tabList.tabLanguage
        End Select

    End Function

    ''' <summary>
    ''' Unlike GetTab, this gives back the raw index, so it can be -1 or above 3. Callers comparing
    ''' it with page positions rely on the designer's tab order.
    ''' </summary>
    Public Function GetTabIndex() As Integer

        Return Me.tabMain.SelectedIndex

    End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' Both start empty. btnRequestByMail_Click fills LastUserMessage with the encapsulated
    ''' comments, a dashed separator line and the encrypted user stamp.
    ''' </summary>
    Public LastSent As String = ""
    Public LastUserMessage As String = ""

#End Region

#Region "Common"

    ''' <summary>
    ''' Hands the full path kept in each attached item's Tag, with the user's comments, to
    ''' frmMain.LogSend. The form is then hidden rather than closed, so it can be shown again with
    ''' its state.
    ''' </summary>
    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click

        ' When no file is attached, fileList stays Nothing, so LogSend gets Nothing rather than an
        ' empty list.
        Dim fileList As List(Of String) = Nothing
        If IsNothing(lstAttachedFiles.Items) = False Then
            If lstAttachedFiles.Items.Count > 0 Then
                fileList = New List(Of String)
                For Each thisItem As ListViewItem In lstAttachedFiles.Items
                    fileList.Add(thisItem.Tag)
                Next
            End If
        End If
        Dim thisStamp As String = ToBase32String(EncryptStringToBytes(GetCompIdentification(), hexkey3, hexkey4), True) ' timestamp et hddkey
        frmMain.LogSend(fileList, txtUserComments.Text)
        Me.Hide()

    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click

        Me.Hide()

    End Sub

    ''' <summary>
    ''' A close by the user is cancelled and turned into a hide, so the instance and its fields
    ''' survive. Closes for other reasons, such as application exit, go through.
    ''' </summary>
    Private Sub frmIncidentReport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If

    End Sub

    ''' <summary>
    ''' The designer controls must exist before setFormLanguage writes their captions and SetColors
    ''' prepares the colour dialog.
    ''' </summary>
    Public Sub New()

        InitializeComponent()
        setFormLanguage()
        SetColors()

    End Sub

    ''' <summary>
    ''' Fills the sixteen custom colour slots of the colour dialog; slot 0 is then replaced by the
    ''' form's own back colour.
    ''' </summary>
    Private Sub SetColors()

        With Me.dlgSetColors
            Dim ccList() As Integer = {0, 15195440, 16107657, 1836924, 3758726, 12566463, 7526079, 7405793, 6945974, 241502, 2296476, 5130294, 3102017, 7324121, 14993507, 11730944}
            ' CustomColors takes integers in 0x00BBGGRR order, so blue is shifted 16 bits, green 8
            ' and red stays low. A back colour of R245 G222 B179 gives 179*65536 + 222*256 + 245 =
            ' 11788021.
            ccList(0) = ((CInt(Me.BackColor.B) << 16) + (CInt(Me.BackColor.G) << 8) + (CInt(Me.BackColor.R)))
            .CustomColors = ccList
            .FullOpen = True
        End With

    End Sub

    ''' <summary>
    ''' Writes every caption from the apiMessages_* strings of the current language. It can run
    ''' again after a language change, which is why the attached-file list is rebuilt at its end.
    ''' </summary>
    Public Sub setFormLanguage()

        Me.chkCheckOlderVersions.Text = apiMessages_2109 ' "Admettre si disponible les versions antérieures"
        Me.chkAlwaysOpenMatchingMedia.Text = apiMessages_1946 ' "Toujours ouvrir les fichiers associés au visualiseur WEB"
        Me.chkShowMenus.Text = apiMessages_1481                         '  "Afficher les menus"
        Me.chkShowToolBars.Text = apiMessages_1482                      '  "Afficher les barres d'outils"
        Me.lblChooseColors.Text = apiMessages_1020                      ' "Choisir la combinaison éditeur:"
        Me.btnSetColor.Text = apiMessages_1021                          ' "Couleurs..."
        Me.lblAddFiles.Text = apiMessages_1016                          ' "Pour joindre des documents à votre message, appuyez sur le bouton 'Joindre...' ou faites-les glisser sur cette liste."
        Me.lblFileSize.Text = apiMessages_1017                          ' "Votre Email ne doit excéder la première des valeurs ci-dessous"
        Me.btnAddFile.Text = apiMessages_236 & "..."                    ' "Joindre...    "
        Me.btnRemoveFile.Text = apiMessages_5                           ' "Supprimer"

        ' LeftAlignLabel is given the widest room the label may take: here the tab width less an
        ' 8-pixel margin, and further down the space left of cmbCivility.
        Dim labelMaxWidth As Integer = (Me.tabUserSupport.Width - 8)
        LeftAlignLabel(Me.lblAddFiles, labelMaxWidth)

        Me.dlgAddFile.Title = apiMessages_1018                          ' "Joindre un document"
        Me.dlgAddFile.Filter = apiMessages_1019                         ' "Tous les fichiers|*.*"

        Me.lblReportIncidentWarning.Text = apiMessages_461              ' "Procès Verbal de mise à l'épreuve"
        Me.lblReportIncidentQuestion.Text = apiMessages_462             ' "Quel est votre diagnostic ?"
        Me.lblReportIncidentInfo.Text = apiMessages_463                 ' "Votre compte rendu sera examiné par notre equipe technique."
        Me.lblReportIncidentInvite1.Text = apiMessages_465 & apiMessages_466
        Me.lblReportIncidentInvite2.Text = apiMessages_464
        Me.lblSupportInvite.Text = apiMessages_1010
        Me.btnReportSend.Text = apiMessages_1011                        ' "Envoyer le compte rendu"
        Me.btnYes.Text = apiMessages_467                                ' "Oui"
        Me.btnNo.Text = apiMessages_468                                 ' "Non"

        Me.btnKeyValidate.Text = apiMessages_1371
        Me.lblLicenceCopyInvite.Text = apiMessages_1372
        Me.lblLicenceMandatoryFields.Text = apiMessages_1383
        Me.lblRemainingCharacters.Text = apiMessages_1375
        Me.lblComents.Text = apiMessages_1376
        ' Items are replaced by position, so the combo must already hold at least three entries.
        ' Positions 0, 1 and 2 are the civility codes that LicenceInitialize reads and the request
        ' turns into M, F or D.
        Me.cmbCivility.Items(0) = apiMessages_1377
        Me.cmbCivility.Items(1) = apiMessages_1378
        Me.cmbCivility.Items(2) = apiMessages_1379
        Me.lblCivility.Text = apiMessages_1380
        Me.lblLicenceSending.Text = apiMessages_1381
        Me.lblMailMismatch.Text = apiMessages_1382
        Me.lblLicenceIndication.Text = apiMessages_1383
        Me.lblMailControl.Text = apiMessages_1384
        Me.lblMail.Text = apiMessages_1385
        Me.lblSurname.Text = apiMessages_1386
        Me.lblName.Text = apiMessages_1387
        Me.btnRequestByMail.Text = apiMessages_1388
        Me.lblMailValidStatus.Text = apiMessages_1382
        Me.btnLicenceInput.Text = apiMessages_1389
        Me.dlgLicenceSeek.FileName = apiMessages_1390
        Me.dlgLicenceSeek.Title = apiMessages_1391

        labelMaxWidth = Me.cmbCivility.Left - 8

        LeftAlignLabel(Me.lblCivility, labelMaxWidth)
        LeftAlignLabel(Me.lblComents, labelMaxWidth)
        LeftAlignLabel(Me.lblMail, labelMaxWidth)
        LeftAlignLabel(Me.lblMailControl, labelMaxWidth)
        LeftAlignLabel(Me.lblName, labelMaxWidth)
        LeftAlignLabel(Me.lblSurname, labelMaxWidth)

        Me.lblSlogan.Text = apiMessages_1005                         'Vous parlez ou vous fermez !
        Me.tabUserSupport.Text = apiMessages_469                     'Support de développement
        Me.tabSetLanguage.Text = apiMessages_448                     'Choix de langue
        Me.tabChooseIcons.Text = apiMessages_1228                    'Configuration
        Me.tabLicence.Text = apiMessages_569
        Me.lblIconsTitle.Text = apiMessages_1006                     'Choisir l'ensemble d'icones
        Me.btnMainCancel.Text = apiMessages_80 'Fermer
        Me.btnPrevious.Text = "< " & apiMessages_69      'Previous
        Me.btnNext.Text = apiMessages_1007 & " >"      'Next
        Me.btnApply.Text = apiMessages_528           'Appliquer
        Me.btnUSBRead.Text = apiMessages_1595
        Me.chkUseExternalReader.Text = apiMessages_1919

        Me.Text = apiMessages_1008

        ' Each entry is rebuilt so its size caption uses the new language's unit text. The full
        ' path in Tag is the only source, so all paths are read out before Clear.
        If Me.lstAttachedFiles.Items.Count <> 0 Then
            Dim fileList As List(Of String) = New List(Of String)
            For Each thisItem As ListViewItem In Me.lstAttachedFiles.Items
                fileList.Add(thisItem.Tag)
            Next
            Me.lstAttachedFiles.Items.Clear()
            For Each fLine As String In fileList
                Dim fls As New IO.FileInfo(fLine)
                ' The size is shown in megabytes with three decimals, and 0 for a file that no
                ' longer exists. A 1,572,864-byte file shows "(1.500", with the culture's decimal
                ' separator, then apiMessages_1015 and the file name.
                Dim thisItem As ListViewItem = New ListViewItem("(" & Format(If(fls.Exists, fls.Length, 0L) / (1024 * 1024), "0.000") & apiMessages_1015 & fls.Name)
                thisItem.Tag = fls.FullName
                thisItem.ToolTipText = fls.FullName
                Me.lstAttachedFiles.Items.Add(thisItem)
            Next
        End If
        ' Only french and english are handled; for any other language both selectors keep their
        ' state.
        Select Case mainLanguage

            Case languages.french
                Me.ubstEnglish.usrSelect = False
                Me.ubstFrench.usrSelect = True

            Case languages.english
                Me.ubstEnglish.usrSelect = True
                Me.ubstFrench.usrSelect = False

        End Select

    End Sub

    ''' <summary>
    ''' Fills the licence page from a LicenceInfo_V2015 passed as Object; CType throws if another
    ''' type is passed. It resets the buttons, handles the no-licence case, shows the status, may
    ''' fetch a key from the web and validate it, and is called again by keyValidateHandle and the
    ''' mail request.
    ''' </summary>
    Public Sub LicenceInitialize(ByVal licenceLink As Object)

        ' The main timer is stopped for the whole run. Only the Nothing branch restarts it here;
        ' otherwise it stays off until btnCancel_Click or a user close of the form.
        frmMain.tmrMain.Enabled = False

        Dim currentInfo As LicenceInfo_V2015
        Dim initializeMessages As Boolean = False

        Me.btnLicenceInput.Visible = False
        Me.btnRequestByMail.Visible = False
        Me.lblMailMismatch.Visible = False
        Me.lblMailValidStatus.Visible = False

        currentInfo = CType(licenceLink, LicenceInfo_V2015)

        ' No licence: the page shows the not-found status, blanks every user field and marks the
        ' mail as badly formed.
        If IsNothing(currentInfo) Then
            Me.cmbCivility.SelectedIndex = 0
            Me.lblLicenceStatus.ForeColor = Color.Red
            Me.lblLicenceStatus.Text = apiMessages_1374                             ' "Licence non retrouvée"
            Me.txtComments.Clear()
            Me.txtName.Clear()
            Me.txtSurname.Clear()
            Me.txtMailAddress.Clear()
            Me.txtMailAddressControl.Clear()
            Me.lblMailMismatch.Visible = False
            Me.lblMailValidStatus.Text = apiMessages_1393
            Me.lblMailValidStatus.ForeColor = Color.Red
            Me.lblMailValidStatus.Visible = True

            frmMain.tmrMain.Enabled = True
            Exit Sub

        End If

        Me.txtName.Text = currentInfo.name
        Me.txtSurname.Text = currentInfo.surname
        Me.txtMailAddress.Text = currentInfo.mail
        Me.txtComments.Clear()

        ' A civility outside 0 to 2 leaves the combo selection as it was.
        Select Case currentInfo.civility

            Case 0
                Me.cmbCivility.SelectedIndex = 0
            Case 1
                Me.cmbCivility.SelectedIndex = 1
            Case 2
                Me.cmbCivility.SelectedIndex = 2

        End Select

        ' A locked application always shows red. Status 1 reads as expired, anything else as not
        ' found, and in both cases the web key fetch below is started.
        If appIsLocked Then

            Me.lblLicenceStatus.ForeColor = Color.Red

            If currentInfo.status = 1 Then
                Me.lblLicenceStatus.Text = apiMessages_1394
            Else
                Me.lblLicenceStatus.Text = apiMessages_1374
            End If

            initializeMessages = True

        Else

            ' When unlocked, status 1 with days left shows orange and allows Apply, status 1 with
            ' no day left shows the expired text, and status 2 shows green. Any other status
            ' leaves the label untouched.
            Select Case currentInfo.status

                Case 1

                    If mainLicence_V2015.remainingDays > 0 Then
                        Me.lblLicenceStatus.ForeColor = Color.Orange
                        Me.lblLicenceStatus.Text = apiMessages_1396
                        Me.btnApply.Enabled = True
                        splashMustHide = True
                    Else
                        Me.lblLicenceStatus.ForeColor = Color.Red
                        Me.lblLicenceStatus.Text = apiMessages_1394 ' "Licence périmée!"
                    End If

                    Me.btnLicenceInput.Visible = True
                    initializeMessages = True

                Case 2
                    Me.lblLicenceStatus.ForeColor = Color.Green
                    Me.lblLicenceStatus.Text = apiMessages_1395 '"Licence en cours de validité"
                    Me.btnApply.Enabled = True
                    splashMustHide = True

            End Select

        End If

        ' Reached when locked or with status 1. The splash text is shown and painted through
        ' DoEvents before TryWebRegister runs, and webKey keeps whatever it returns.
        If initializeMessages Then
            frmSplashInfo.setText(apiMessages_1397 & vbCrLf & apiMessages_1398 & vbCrLf & apiMessages_1399)
            frmSplashInfo.Show()
            My.Application.DoEvents()
            webKey = TryWebRegister()
        End If

        Me.pnlKeyInput.Visible = False
        Me.btnKeyValidate.Visible = False

        Me.txtKey1.Clear()
        Me.txtKey2.Clear()
        Me.txtKey3.Clear()
        Me.txtKey4.Clear()
        Me.txtKey5.Clear()

        ' Only status 2 hides the key-entry button; every other status shows it.
        If currentInfo.status = 2 Then
            Me.btnLicenceInput.Visible = False
        Else
            Me.btnLicenceInput.Visible = True
        End If

        Me.lblMailMismatch.Visible = False
        Me.lblMailValidStatus.Visible = False

        ' A fetched key is split into five groups of 5 characters (1-5, 6-10, 11-15, 16-20,
        ' 21-25). webKey is cleared before keyValidateHandle because that method ends by calling
        ' LicenceInitialize, which reaches this test again. modeAuto keeps the validation silent.
        If Len(webKey) <> 0 Then

            modeAuto = True
            Me.txtKey1.Text = Mid(webKey, 1, 5)
            Me.txtKey2.Text = Mid(webKey, 6, 5)
            Me.txtKey3.Text = Mid(webKey, 11, 5)
            Me.txtKey4.Text = Mid(webKey, 16, 5)
            Me.txtKey5.Text = Mid(webKey, 21, 5)
            webKey = ""
            keyValidateHandle()
            My.Application.DoEvents()

        End If

        ' Runs on every path past the Nothing check, whether or not the splash was shown.
        frmSplashInfo.Hide()

    End Sub

    ''' <summary>
    ''' Records the language in force as oldLanguage; both Load and the licence request call for
    ''' this.
    ''' </summary>
    Public Sub SetCurrentLanguage()
        oldLanguage = mainLanguage
    End Sub

    ''' <summary>
    ''' Has no Handles clause here. It restarts the main timer that LicenceInitialize stopped, then
    ''' hides the form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmMain.tmrMain.Enabled = True
        Me.Hide()
    End Sub


    ''' <summary>
    ''' A second handler on the same FormClosing event. For a user close it also restarts frmMain's
    ''' timer; the cancel and hide match the first handler.
    ''' </summary>
    Private Sub frmUserRegistration_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If e.CloseReason = CloseReason.UserClosing Then
            frmMain.tmrMain.Enabled = True
            Me.Hide()
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' The skin colour kept by Apply (theme_*), else the default one, for Cancel to put back. Called by Load, and by the
    ''' start (frmMain_Load) with isFirstLoad set: then the colour kept is applied to the windows.
    ''' </summary>
    Public Sub SkinRead()
        ' The default of -1 makes a missing value fail the range test. All three channels must lie
        ' within 0 to 255, or the wheat default is kept; for example 300, 10, 10 falls back.
        Dim themeRed As Integer = RegistryGet("theme_red", -1)
        Dim themeGreen As Integer = RegistryGet("theme_green", -1)
        Dim themeBlue As Integer = RegistryGet("theme_blue", -1)
        Dim defaultColor As Color = Color.FromArgb(245, 222, 179)

        currentBackColor = defaultColor
        If themeRed > -1 And themeGreen > -1 And themeBlue > -1 Then
            If themeRed < 256 And themeGreen < 256 And themeBlue < 256 Then
                currentBackColor = Color.FromArgb(themeRed, themeGreen, themeBlue)
            End If
        End If
        SetCurrentForeColor()
        lastColorTheme = currentBackColor
        If isFirstLoad Then SetColor(currentBackColor)
        ' Cleared after the first call, so later calls from Load only record lastColorTheme and do
        ' not repaint the windows.
        isFirstLoad = False
    End Sub

    ''' <summary>
    ''' The order matters: the skin comes first, then the HDD key text that the request mail reads
    ''' from txtHDDKey, then the licence page, then the two option boxes.
    ''' </summary>
    Private Sub frmUserRegistration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.pctWarning.Image = SystemIcons.Warning.ToBitmap
        SkinRead()

        splashMustHide = True
        oldLanguage = mainLanguage
        Me.btnReportSend.Enabled = False

        Dim hddkey As String

        Try

            ' The disk serial goes through StringRefill to 10, is encrypted with hexkey3 as key
            ' and hexkey4 as IV, Base32 encoded, then formatted by HddKeyFinalFormat. The Key and
            ' IV set on thisCrypto are only read back to pass them on.
            Using thisCrypto As Rijndael = Rijndael.Create

                With thisCrypto
                    .Key = hexkey3
                    .IV = hexkey4
                    hddkey = ToBase32String(EncryptStringToBytes(StringRefill(HddGetSerialNumber(), 10), .Key, .IV), True)
                    Me.txtHDDKey.Text = HddKeyFinalFormat(hddkey)
                End With

            End Using

        Catch ex As Exception
            ' On any failure a critical box shows the exception text, txtHDDKey keeps its previous
            ' text, and loading goes on.
            MsgBox(apiMessages_1400 & ex.Message, MsgBoxStyle.Critical)
        End Try

        LicenceInitialize(mainLicence_V2015)

        ' Only the exact value "YES" ticks this box; a missing value reads as "*" and leaves it
        ' unticked.
        If RegistrySubRead("windows", "OpenMatchingImage", "*") = "YES" Then
            chkAlwaysOpenMatchingMedia.Checked = True
        Else
            chkAlwaysOpenMatchingMedia.Checked = False
        End If

        ' This box works the other way: anything other than exactly "no", including a missing
        ' value, ticks it.
        If RegistryGet("CheckOldVersions", "*") <> "no" Then
            Me.chkCheckOlderVersions.Checked = True
        Else
            Me.chkCheckOlderVersions.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Opens the key panel with five empty boxes and tries to prefill them from clipboard text.
    ''' Spaces are removed and only the first 25 characters are kept, so "ABCDE FGHIJ ..." is
    ''' accepted as typed in groups.
    ''' </summary>
    Private Sub btnLicenceInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLicenceInput.Click

        Me.btnKeyValidate.Visible = False
        Me.pnlKeyInput.Visible = True
        Me.txtKey1.Clear()
        Me.txtKey2.Clear()
        Me.txtKey3.Clear()
        Me.txtKey4.Clear()
        Me.txtKey5.Clear()

        If Clipboard.ContainsText Then

            Dim thisCode As String = Clipboard.GetText
            thisCode = thisCode.Replace(" ", "")

            If Len(thisCode) > 25 Then
                thisCode = Mid(thisCode, 1, 25)
            End If

            If Len(thisCode) = 25 Then

                Dim bfQuit As Boolean = True
                For idx As Integer = 1 To 25

                    ' InStr is 1-based and returns 0 for a character absent from cBase32Alphabet.
                    ' A character that is absent or found past position 33 rejects the whole code,
                    ' and the boxes then stay empty with no message.
                    Dim c As Integer = InStr(cBase32Alphabet, Mid(thisCode, idx, 1))
                    If c = 0 Or c > 33 Then
                        bfQuit = False
                    End If

                Next

                If bfQuit Then
                    Me.txtKey1.Text = Mid(thisCode, 1, 5)
                    Me.txtKey2.Text = Mid(thisCode, 6, 5)
                    Me.txtKey3.Text = Mid(thisCode, 11, 5)
                    Me.txtKey4.Text = Mid(thisCode, 16, 5)
                    Me.txtKey5.Text = Mid(thisCode, 21, 5)
                    Me.btnKeyValidate.Select()
                    Exit Sub
                End If

            End If

        End If

    End Sub



#End Region

    ''' <summary>
    ''' The request button ends up visible only when both fields match and the address passes
    ''' IsEmailIdValid. An empty address hides the control field, the button and both status labels.
    ''' </summary>
    Private Sub txtMailAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMailAddress.TextChanged

        If Len(Me.txtMailAddress.Text) = 0 Then
            Me.lblMailValidStatus.Visible = False
            Me.txtMailAddressControl.Visible = False
            Me.lblMailControl.Visible = False
            Me.btnRequestByMail.Visible = False
            Me.lblMailMismatch.Visible = False
            Exit Sub
        Else
            Me.txtMailAddressControl.Visible = True
            Me.lblMailControl.Visible = True
        End If

        If Me.txtMailAddress.Text = Me.txtMailAddressControl.Text Then
            Me.btnRequestByMail.Visible = True
            Me.lblMailMismatch.Visible = False
        Else
            Me.btnRequestByMail.Visible = False
            Me.lblMailMismatch.Visible = True
        End If

        If IsEmailIdValid(Me.txtMailAddress.Text) Then
            Me.lblMailValidStatus.Text = apiMessages_1401 ' Adresse mail correctement formatée
            Me.lblMailValidStatus.ForeColor = Color.Green
            Me.lblMailValidStatus.Visible = True
        Else
            Me.lblMailValidStatus.Text = apiMessages_1393 ' Adresse mail incorrectement formatée
            Me.lblMailValidStatus.ForeColor = Color.Red
            Me.lblMailValidStatus.Visible = True
            Me.btnRequestByMail.Visible = False
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Only the two fields are compared here. The format is checked again by AllFieldsGranted_V2015
    ''' when the request is sent.
    ''' </summary>
    Private Sub txtMailAddressControl_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMailAddressControl.TextChanged

        If Me.txtMailAddress.Text = Me.txtMailAddressControl.Text Then
            Me.btnRequestByMail.Visible = True
            Me.lblMailMismatch.Visible = False
        Else
            Me.btnRequestByMail.Visible = False
            Me.lblMailMismatch.Visible = True
            Exit Sub
        End If

    End Sub


    ''' <summary>
    ''' Builds and mails a licence request. It gathers earlier stored states, asks for confirmation
    ''' when a licence exists, checks the fields, writes an encrypted user stamp as user1, reloads
    ''' the licence, then sends an encrypted message on bgwSendMail.
    ''' </summary>
    Private Sub btnRequestByMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRequestByMail.Click

        Dim thisMailContainer As mailContainer
        Dim thisMessage As String
        Dim cryptedStamp As String
        Dim timeStamp As String
        Dim startTime As DateTime
        Dim userinfo As String
        Dim laststate As String
        Dim bfExpiring As Boolean
        Dim hddkeyList As List(Of String)
        Dim userTextComments As String = CommentsEncapsulate(Me.txtComments)

        ' Set before any dialog, so these stay as set even if the user later answers No.
        mustApplyLicence = False
        Me.btnApply.Enabled = True

        hddkeyList = New List(Of String)
        ' Registry.GetValue returns Nothing when the key path is absent and "*" when only the
        ' value is missing. Nothing entries are written as <void> when the message is built.
        hddkeyList.Add(Registry.GetValue(hiddenkey1, "user", "*"))
        hddkeyList.Add(Registry.GetValue(hiddenkey2, "user", "*"))
        hddkeyList.Add(Registry.GetValue(hiddenkey3, "user0", "*"))
        hddkeyList.Add(Registry.GetValue(hiddenkey4, "apiKey", "*"))

        ' A missing file is recorded with the same "<void>" marker as an absent registry key.
        If IO.File.Exists(GetDataPath() & "\HDKA") Then
            hddkeyList.Add(IO.File.ReadAllText(GetDataPath() & "\HDKA"))
        Else
            hddkeyList.Add("<void>")
        End If

        If IO.File.Exists(GetDataPath() & "\HDKB") Then
            hddkeyList.Add(IO.File.ReadAllText(GetDataPath() & "\HDKB"))
        Else
            hddkeyList.Add("<void>")
        End If

        ' For status 1 or 2 the licence's own timestamp is reused, so a renewal keeps its first
        ' date. An empty value makes the request create a new one below.
        timeStamp = ""
        If IsNothing(mainLicence_V2015) = False Then

            If mainLicence_V2015.status = 2 Or mainLicence_V2015.status = 1 Then ' en cours de validité ou périmée
                timeStamp = mainLicence_V2015.timeStamp
            End If

            ' A modified form on an existing licence gets the stronger warning, and an unmodified
            ' one a plain confirmation. Answering No leaves before anything is written.
            If fieldsAreModified And (mainLicence_V2015.status = 2 Or mainLicence_V2015.status = 1) Then

                If MsgBox(apiMessages_1402 & vbCrLf & apiMessages_1403 & vbCrLf & apiMessages_1404 & vbCrLf & apiMessages_1405 & vbCrLf & apiMessages_1406 & vbCrLf & apiMessages_1407, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, apiMessages_1408) = MsgBoxResult.No Then
                    Exit Sub
                End If

            Else

                If mainLicence_V2015.status = 2 Or mainLicence_V2015.status = 1 Then

                    If MsgBox(apiMessages_1409 & vbCrLf & apiMessages_1410, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, apiMessages_1411) = MsgBoxResult.No Then
                        Exit Sub
                    End If

                End If

            End If

        End If

        If AllFieldsGranted_V2015() Then

            ' Records whether the licence was already at status 1 with under one day left before
            ' this request changes it.
            bfExpiring = False
            If IsNothing(mainLicence_V2015) = False Then
                If mainLicence_V2015.status = 1 And mainLicence_V2015.remainingDays < 1 Then
                    bfExpiring = True
                End If
            End If

            Me.btnLicenceInput.Visible = True
            ' Layout: surname through StringRefill to 100, one civility letter (M, F or D), mail
            ' through StringRefill to 100, timestamp, "W", given name through StringRefill to 100,
            ' then the application version.
            userinfo = StringRefill(Me.txtSurname.Text, 100)
            Select Case Me.cmbCivility.SelectedIndex
                Case 0
                    userinfo = userinfo & "M"
                Case 1
                    userinfo = userinfo & "F"
                Case 2
                    userinfo = userinfo & "D"
            End Select
            userinfo = userinfo & StringRefill(Me.txtMailAddress.Text, 100)
            If timeStamp = "" Then
                startTime = Date.Now
                ' Fields are concatenated without separators, so each is zero-padded: month 3
                ' gives 03. Milliseconds use four digits, so 7 gives 0007 and the stamp is always
                ' 18 digits.
                timeStamp = Format(startTime.Year, "0000") & Format(startTime.Month, "00") & Format(startTime.Day, "00") & Format(startTime.Hour, "00") & Format(startTime.Minute, "00") & Format(startTime.Second, "00") & Format(startTime.Millisecond, "0000")
            End If
            userinfo = userinfo & timeStamp
            userinfo = userinfo & "W"
            userinfo = userinfo & StringRefill(Me.txtName.Text, 100)
            userinfo = userinfo & My.Application.Info.Version.ToString

            Using thisCrypto As Rijndael = Rijndael.Create

                With thisCrypto

                    .Key = hexkey3
                    .IV = hexkey4
                    cryptedStamp = ToBase32String(EncryptStringToBytes(userinfo, .Key, .IV), True)

                End With

            End Using

            ' user1 must be written before the licence is read back. keyValidateHandle later
            ' checks typed keys against this same stored stamp.
            RegistrySet("user1", cryptedStamp)
            timeStampWrite_V2015(GetOldestTimeStamp)

            mainLicence_V2015 = LicenceRead_V2015(cryptedStamp)

            LicenceCheck_V2015()
            LicenceInitialize(mainLicence_V2015)

            ' The lock is reset, then set again if the licence was expiring before the request or
            ' has under one day left after the reload.
            appIsLocked = False
            If bfExpiring = False Then
                If mainLicence_V2015.remainingDays < 1 Then
                    bfExpiring = True
                End If
            End If

            If bfExpiring Then
                appIsLocked = True
            End If

            quietMail = False
            thisMailContainer = New mailContainer
            thisMailContainer.mailUserName = licenceServerAddress
            thisMailContainer.mailPassword = licenceServerPassword
            ' Port 587 is the usual SMTP submission port; the licence server address is both
            ' sender and only recipient.
            thisMailContainer.mailPort = 587
            thisMailContainer.mailServer = licenceServerSmtp
            thisMailContainer.mailRecipients.Add(licenceServerAddress)
            thisMailContainer.mailfromEmailAddress = thisMailContainer.mailRecipients(0)

            thisMailContainer.mailSubject = "REQUEST " & Me.txtMailAddress.Text & " Champollion " & String.Format("Version {0}", My.Application.Info.Version.ToString)

            Me.lblMailValidStatus.Visible = False
            ' The sending panel is placed and painted, with DoEvents, before the long message
            ' build and encryption.
            Me.pnlSending.Location = New Point(4, 251)
            Me.pnlSending.Visible = True
            Me.Refresh()
            My.Application.DoEvents()

            ' The body holds key=value lines, the computer identification, and a block of earlier
            ' stored states. The whole text goes through StringRefill to 4096, then is encrypted
            ' with the same key and IV and Base32 encoded.
            thisMessage = "productName=Champollion " & String.Format("Version {0}", My.Application.Info.Version.ToString) & vbCrLf
            thisMessage = thisMessage & "cryptedUserInfo=" & cryptedStamp & vbCrLf
            thisMessage = thisMessage & "timeStamp=" & timeStamp & vbCrLf
            thisMessage = thisMessage & "KEY=" & Me.txtHDDKey.Text & vbCrLf
            thisMessage += "Civ=" + Me.cmbCivility.SelectedItem + Chr(13) + Chr(10)
            thisMessage = thisMessage & "Name=" & Me.txtName.Text & vbCrLf
            thisMessage = thisMessage & "Surname=" & Me.txtSurname.Text & vbCrLf
            thisMessage = thisMessage & userTextComments & vbCrLf
            thisMessage = thisMessage & "Mail=" & Me.txtMailAddress.Text & vbCrLf
            thisMessage = thisMessage & "Lang=" & GetLanguagePrefix() & vbCrLf
            SetCurrentLanguage()
            LastUserMessage = userTextComments + vbCrLf + "-------------------------------" + vbCrLf + cryptedStamp
            thisMessage = thisMessage & GetCompIdentification()
            ' DEB old user
            thisMessage = thisMessage & "Previous Status:START" + vbCrLf
            ' A Nothing entry, from an absent registry key, is written as "<void>" like a missing
            ' file.
            For Each laststate In hddkeyList
                If IsNothing(laststate) = False Then
                    thisMessage = thisMessage & laststate & vbCrLf
                Else
                    thisMessage = thisMessage & "<void>" & vbCrLf
                End If
            Next
            thisMessage = thisMessage & "Previous Status:END" + vbCrLf
            ' FIN oldUser

            Using thisCrypto As Rijndael = Rijndael.Create

                With thisCrypto

                    .Key = hexkey3
                    .IV = hexkey4
                    thisMessage = ToBase32String(EncryptStringToBytes(StringRefill(thisMessage, 4096), .Key, .IV), True)

                End With

            End Using

            thisMailContainer.mailBody = thisMessage
            ' Sending runs on the background worker with the container as its argument. This
            ' method does not wait: it re-reads the licence and refreshes the page at once.
            bgwSendMail.RunWorkerAsync(thisMailContainer)
            mainLicence_V2015 = LicenceRead_V2015(cryptedStamp)
            LicenceInitialize(mainLicence_V2015)
            Exit Sub
        End If

    End Sub


    ''' <summary>
    ''' Writes one numbered line per editor line, counting from 0. For lines "a" and "b" it gives
    ''' "userComments_0=a" and "userComments_1=b", each ending in CR LF. An empty box has no lines,
    ''' UBound is -1 and "" is returned.
    ''' </summary>
    Private Function CommentsEncapsulate(ByRef thisEditor As TextBox) As String

        Dim commentStr As String = ""
        For lineIndex As Integer = 0 To UBound(thisEditor.Lines)
            commentStr = commentStr & "userComments_" & Format(lineIndex, "0") & "=" & thisEditor.Lines(lineIndex) & vbCrLf
        Next

        Return commentStr

    End Function

    ''' <summary>
    ''' Hands the key typed in txtKey1..5 to the licence check, against the stamp of the request (user1).
    ''' A key that the licence server validates is kept (user2) and the licence is read again; modeAuto
    ''' (a key fetched by TryWebRegister) shows no message.
    ''' </summary>
    Private Sub keyValidateHandle()
        ' The five boxes are joined in order and upper-cased before the check.
        Dim thisKey As String = UCase(txtKey1.Text & txtKey2.Text & txtKey3.Text & txtKey4.Text & txtKey5.Text)

        ' A result of 2 means valid. Only then is the key stored as user2 and mainLicence_V2015
        ' replaced by a fresh check.
        If LicenceStatusCheck_V2015(RegistryGet("user1", ""), thisKey) = 2 Then
            RegistrySet("user2", thisKey)
            mainLicence_V2015 = LicenceCheck_V2015()
            If Not modeAuto Then MsgBox(apiMessages_1484, MsgBoxStyle.Information, apiMessages_1485)
        ElseIf Not modeAuto Then
            MsgBox(apiMessages_1487, MsgBoxStyle.Critical, apiMessages_1485)
        End If

        ' The page is refreshed on both outcomes.
        LicenceInitialize(mainLicence_V2015)
    End Sub

    ''' <summary>
    ''' The licence request needs a given and a last name, a title and a well formed mail typed twice alike;
    ''' what is missing is told.
    ''' </summary>
    Private Function AllFieldsGranted_V2015() As Boolean
        Dim missingList As New List(Of String)

        ' Trim makes names of blanks only count as missing; a missing given or last name shares
        ' one message.
        If Len(Trim(txtName.Text)) = 0 Or Len(Trim(txtSurname.Text)) = 0 Then missingList.Add(apiMessages_1475)
        If cmbCivility.SelectedIndex < 0 Then missingList.Add(apiMessages_1476)
        If Not IsEmailIdValid(txtMailAddress.Text) Then missingList.Add(apiMessages_1477)
        If txtMailAddress.Text <> txtMailAddressControl.Text Then missingList.Add(apiMessages_1478)

        ' All missing items are gathered first and shown together in one box, so the user sees
        ' every problem at once.
        If missingList.Count = 0 Then Return True
        MsgBox(String.Join(vbCrLf, missingList), MsgBoxStyle.Exclamation, apiMessages_1485)
        Return False
    End Function
End Class
