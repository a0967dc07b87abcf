' Holds the logic of a tabbed options form with language, report, skin and licence pages. The
' public fields firstLoad, mustApplyLicence, reportModeIsCrash and singlePage must be set before
' SetTab runs, because SetTab uses them to choose the page, the navigation buttons and the report
' controls. When the form becomes visible, the VisibleChanged handler applies language, colours
' and saved settings, syncs one checkbox from the registry, and may run a single local
' registration. The licence button re-runs registration after a confirmation. The option
' checkboxes write their state straight to the registry.
Imports ChpExt

Partial Public Class frmIncidentReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The controls are declared WithEvents so that the Handles clauses below can attach to them.
    ''' </summary>
    Friend WithEvents lblLicenceMandatoryFields As System.Windows.Forms.Label
    Friend WithEvents txtMailAddressControl As System.Windows.Forms.TextBox
    Friend WithEvents lblMailControl As System.Windows.Forms.Label
    Friend WithEvents txtMailAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblMail As System.Windows.Forms.Label
    Friend WithEvents txtSurname As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblSurname As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents btnRequestByMail As System.Windows.Forms.Button
    Friend WithEvents lblMailValidStatus As System.Windows.Forms.Label
    Friend WithEvents btnLicenceInput As System.Windows.Forms.Button
    Friend WithEvents bgwSendMail As System.ComponentModel.BackgroundWorker
    Friend WithEvents dlgLicenceSeek As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnMainCancel As System.Windows.Forms.Button
    Friend WithEvents lblSupportInvite As System.Windows.Forms.Label
    Friend WithEvents btnReportSend As System.Windows.Forms.Button
    Friend WithEvents lblAddFiles As System.Windows.Forms.Label
    Friend WithEvents btnAddFile As System.Windows.Forms.Button
    Friend WithEvents btnRemoveFile As System.Windows.Forms.Button
    Friend WithEvents lblFileSize As System.Windows.Forms.Label
    Friend WithEvents dlgAddFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lstAttachedFiles As System.Windows.Forms.ListView
    Friend WithEvents clnName As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnSetColor As System.Windows.Forms.Button
    Friend WithEvents dlgSetColors As System.Windows.Forms.ColorDialog
    Friend WithEvents pctColors As System.Windows.Forms.PictureBox
    Friend WithEvents lblChooseColors As System.Windows.Forms.Label
    Friend WithEvents chkShowMenus As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowToolBars As System.Windows.Forms.CheckBox
    Friend WithEvents pctMenus As System.Windows.Forms.PictureBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnUSBRead As System.Windows.Forms.Button
    Friend WithEvents chkUseExternalReader As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlwaysOpenMatchingMedia As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheckOlderVersions As System.Windows.Forms.CheckBox
    Friend WithEvents btnEulaShow As System.Windows.Forms.Button

#Region "Constants and system event handlers"
    ''' <summary>
    ''' Help file associated
    ''' </summary>
    Const helpContextID As String = "0062.pdf"

    ''' <summary>
    ''' Form was launched for not having any valid Licence
    ''' </summary>
    Public mustApplyLicence As Boolean

    ''' <summary>
    ''' Avoids handling some events while internal changes occur
    ''' </summary>
    Private internalChange As Boolean

    ''' <summary>
    ''' Report is about a crash (expected by support email's body, will reuse ongoing log)
    ''' </summary>
    Public reportModeIsCrash As Boolean

    ''' <summary>
    ''' Only this page of the form will be visible for modal operations (Licence selection)
    ''' </summary>
    Public singlePage As Boolean

    ''' <summary>
    ''' Prevent any processing if the form is hidden or we return from a modal situation
    ''' </summary>
    Private doNotProcess As Boolean

    ''' <summary>
    ''' The button is shown only when btnHelpDisplay finds a language-specific copy of this help
    ''' file.
    ''' </summary>
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        frmOnlineHelp.SetHelp(helpContextID)
    End Sub

    ''' <summary>
    ''' Shows the help button only if helpList holds an entry made of the language prefix, a dash
    ''' and the help file name. If the prefix were "en", the key searched would be "en-0062.pdf". A
    ''' helpList of Nothing hides the button.
    ''' </summary>
    Private Sub btnHelpDisplay()
        If IsNothing(helpList) Then
            btnHelp.Visible = False
        Else
            ' IndexOf gives -1 when no entry matches, so any index from 0 up counts as found.
            If helpList.IndexOf(GetLanguagePrefix() & "-" & helpContextID) > -1 Then
                btnHelp.Visible = True
            Else
                btnHelp.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' VisibleChanged fires both on show and on hide, so the Me.Visible test limits the work to
    ''' showing. doNotProcess turns off the whole refresh.
    ''' </summary>
    Private Sub frmUserOptions_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged

        ' When displayed, form's language requirement first

        If Not doNotProcess AndAlso Me.Visible Then
            ' The language is applied before the colours and saved settings, which follow it.
            setFormLanguage()
            SetColors()
            FormLoadSettings(Me)

            ' Special adaptations to fit technical need, not user one:

            If ChpExtUtils.RegistryGet("UseExternalPDF", "") = "YES" Then chkUseExternalReader.Checked = True Else chkUseExternalReader.Checked = False
            ' The icon set in use (ICONSIZE) is the one selected
            ubsGraphicIcon.usrSelect = (IconSize = MainApp.iconsSize.largeSize)
            ubsSmallGraphicIcon.usrSelect = Not ubsGraphicIcon.usrSelect

            ' The flag is cleared before the attempt, so registration runs at most once even if
            ' TryLocalRegister fails.
            If mustTryLocalRegister Then
                mustTryLocalRegister = False
                TryLocalRegister()

                ' The licence state is rebuilt from mainLicence_V2015 after the registration
                ' attempt.
                LicenceInitialize(mainLicence_V2015)

            End If

            btnHelpDisplay()
            SetColors()     ' In case help was not found... Uses modMain's variable

        End If

    End Sub
#End Region

    ''' <summary>
    ''' Forces the toolbar and/or the menu bar to be visible status. Does the same to the form's controls
    ''' </summary>
    Public Sub SetMenuOptions(setToolBar As Boolean, setMenu As Boolean)

        chkShowToolBars.Checked = setToolBar
        chkShowMenus.Checked = setMenu

    End Sub

    ''' <summary>
    ''' Moves tabMain to the requested page and sets the navigation buttons, so Previous is off on
    ''' the first page and Next is off on the last. On a first load, thisTab is ignored and the
    ''' language page is forced.
    ''' </summary>
    Public Sub SetTab(thisTab As tabList)
        If Not firstLoad Then
            Select Case thisTab

                Case tabList.tabLanguage

                    ' TabPages indexes match the tabList values, so the page order in tabMain must
                    ' stay the same as the enum.
                    tabMain.SelectedTab = tabMain.TabPages(0)
                    btnPrevious.Enabled = False
                    btnNext.Enabled = True

                Case tabList.tabReport
                    tabMain.SelectedTab = tabMain.TabPages(1)
                    btnPrevious.Enabled = True
                    btnNext.Enabled = True

                Case tabList.tabSkin
                    tabMain.SelectedTab = tabMain.TabPages(2)
                    btnPrevious.Enabled = True
                    btnNext.Enabled = True

                Case tabList.tabLicence
                    tabMain.SelectedTab = tabMain.TabPages(3)
                    btnNext.Enabled = False
                    btnPrevious.Enabled = True
                    ' Apply is only ever enabled here, never disabled. While a licence is required
                    ' it keeps whatever state it had.
                    If Not mustApplyLicence Then btnApply.Enabled = True


            End Select

            ' While internalChange is set, the page still changes but the report controls keep
            ' their current visibility.
            If Not internalChange Then
                If thisTab = tabList.tabReport Then
                    ' An ordinary report shows the support invite and the Send button. A crash
                    ' report instead shows the warning picture, the four incident labels and the
                    ' Yes/No buttons.
                    If Not reportModeIsCrash Then
                        lblReportIncidentWarning.Visible = False
                        lblReportIncidentQuestion.Visible = False
                        lblReportIncidentInvite1.Visible = False
                        lblReportIncidentInvite2.Visible = False

                        lblSupportInvite.Visible = True

                        btnReportSend.Visible = True
                        btnYes.Visible = False
                        btnNo.Visible = False

                        pctWarning.Visible = False

                    Else

                        lblReportIncidentWarning.Visible = True
                        lblReportIncidentQuestion.Visible = True
                        lblReportIncidentInvite1.Visible = True
                        lblReportIncidentInvite2.Visible = True

                        lblSupportInvite.Visible = False

                        btnReportSend.Visible = False
                        btnYes.Visible = True
                        btnNo.Visible = True

                        pctWarning.Visible = True

                    End If
                Else

                    ' Every page other than the report page gets the ordinary, non-crash layout.
                    lblReportIncidentWarning.Visible = False
                    lblReportIncidentQuestion.Visible = False
                    lblReportIncidentInvite1.Visible = False
                    lblReportIncidentInvite2.Visible = False

                    lblSupportInvite.Visible = True

                    btnReportSend.Visible = True
                    btnYes.Visible = False
                    btnNo.Visible = False

                    pctWarning.Visible = False
                End If

            End If

        Else                    ' First load : no problem report possible; always at start

            lblReportIncidentWarning.Visible = False
            lblReportIncidentQuestion.Visible = False
            lblReportIncidentInvite1.Visible = False
            lblReportIncidentInvite2.Visible = False

            lblSupportInvite.Visible = True

            btnReportSend.Visible = True
            btnYes.Visible = False
            btnNo.Visible = False

            pctWarning.Visible = False

            btnNext.Enabled = True
            btnPrevious.Enabled = False
            btnMainCancel.Visible = False       'Button bar : cancel impossible at 1st launch
            btnApply.Enabled = False            'Applies impossible since usage is not licensed

            tabMain.SelectedTab = tabMain.TabPages(0)    ' Show tabLanguage
            btnPrevious.Enabled = False
            btnNext.Enabled = True

            ' Setting mustApplyLicence here stops a later SetTab(tabLicence) from enabling Apply.
            ' Clearing firstLoad makes the next call take the normal path.
            mustApplyLicence = True

            firstLoad = False

        End If

        ' singlePage hides Next, Previous and Apply whichever branch ran above, leaving only the
        ' current page usable.
        If singlePage Then

            btnNext.Visible = False
            btnPrevious.Visible = False
            btnApply.Visible = False


        Else
            btnNext.Visible = True
            btnPrevious.Visible = True
            btnApply.Visible = True


        End If

    End Sub

    ''' <summary>
    ''' Pages of tabMain, in their order.
    ''' </summary>
    Public Enum tabList
        ''' <summary>
        ''' The values double as TabPages indexes in SetTab.
        ''' </summary>
        tabLanguage = 0
        tabReport = 1
        tabSkin = 2
        tabLicence = 3
    End Enum

    ''' <summary>
    ''' First run of the program: the start sets it when no licence was ever recorded. firstLoad makes
    ''' SetTab open the language page as a welcome.
    ''' </summary>
    Public firstLoad As Boolean = False
    ''' <summary>Set by the start (frmMain_Load): SkinRead then applies the skin colour kept by Apply.</summary>
    Public isFirstLoad As Boolean = False

    ''' <summary>
    ''' Asks for confirmation when the current licence has status 2 or 1. It then blanks the
    ''' identity fields, tries a local registration and rebuilds the licence state. The main
    ''' window's state is saved at entry and restored at the end.
    ''' </summary>
    Private Sub btnUSBRead_Click(sender As Object, e As EventArgs) Handles btnUSBRead.Click
        Dim mainWindowState As FormWindowState

        mainWindowState = frmMain.WindowState

        ' The cursor is restored on every exit path, including both early returns.
        Dim Mycursor As Cursor = Cursor

        Cursor = Cursors.WaitCursor

        ' With no licence object, or a status other than 1 or 2, registration goes ahead without
        ' asking.
        If Not IsNothing(mainLicence_V2015) Then
            If mainLicence_V2015.status = 2 Then

                If MsgBox(apiMessages_1528 & vbCrLf & apiMessages_1549,
                         MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "Champollion") = MsgBoxResult.No Then

                    Cursor = Mycursor
                    Exit Sub
                End If

            ElseIf mainLicence_V2015.status = 1 Then

                If MsgBox(apiMessages_1529 & vbCrLf & apiMessages_1549,
                         MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "Champollion") = MsgBoxResult.No Then

                    Cursor = Mycursor
                    Exit Sub
                End If

            End If
        End If

        ' The name, surname and both mail fields are all filled with the same message text before
        ' registration starts.
        Me.txtComments.Text = ""
        Me.txtSurname.Text = apiMessages_1550
        Me.txtName.Text = apiMessages_1550

        txtMailAddress.Text = apiMessages_1550
        txtMailAddressControl.Text = apiMessages_1550
        txtMailAddressControl.Visible = False
        ' DoEvents lets the form repaint the changed fields before the blocking registration call.
        My.Application.DoEvents()

        Me.lblMailValidStatus.Visible = False
        Me.lblMailControl.Visible = False

        My.Application.DoEvents()

        ' Only a result of 1 replaces mainLicence_V2015. Any other result leaves the previous
        ' licence object in place, and LicenceInitialize still runs on it below.
        If TryLocalRegister() = 1 Then
            mainLicence_V2015 = LicenceCheck_V2015()
        Else
            MsgBox(apiMessages_1551 & vbCrLf & apiMessages_2054 & vbCrLf &
                                   vbCrLf & licenceServerAddress, MsgBoxStyle.Critical, "Champollion")
        End If

        LicenceInitialize(mainLicence_V2015)

        ' The address is copied as it stands after LicenceInitialize, so the confirmation field
        ' matches it.
        txtMailAddressControl.Text = txtMailAddress.Text
        txtMailAddressControl.Visible = False

        ' The main window is put back to the state read at entry.
        frmMain.WindowState = mainWindowState

        My.Application.DoEvents()

        Cursor = Mycursor
    End Sub

    ''' <summary>
    ''' Stores YES or NO on each toggle. This also fires when the VisibleChanged handler changes the
    ''' box from the registry value.
    ''' </summary>
    Private Sub chkUseExternalReader_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseExternalReader.CheckedChanged
        If chkUseExternalReader.Checked Then
            ChpExtUtils.RegistrySet("UseExternalPDF", "YES")
        Else
            ChpExtUtils.RegistrySet("UseExternalPDF", "NO")
        End If
    End Sub

    ''' <summary>
    ''' Uses the "windows" subkey, and unchecking stores "*" rather than a NO value.
    ''' </summary>
    Private Sub chkAlwaysOpenMatchingMedia_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlwaysOpenMatchingMedia.CheckedChanged
        If chkAlwaysOpenMatchingMedia.Checked Then
            ChpExtUtils.RegistrySubSet("windows", "OpenMatchingImage", "YES")
        Else
            ChpExtUtils.RegistrySubSet("windows", "OpenMatchingImage", "*")
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other options, these values are written in lowercase.
    ''' </summary>
    Private Sub chkCheckOlderVersions_CheckedChanged(sender As Object, e As EventArgs) Handles chkCheckOlderVersions.CheckedChanged
        If chkCheckOlderVersions.Checked Then
            ChpExtUtils.RegistrySet("CheckOldVersions", "yes")
        Else
            ChpExtUtils.RegistrySet("CheckOldVersions", "no")
        End If
    End Sub

    ''' <summary>
    ''' The message text is appended directly to StartupPath, so it must supply any path separator.
    ''' </summary>
    Private Sub btnEulaShow_Click(sender As Object, e As EventArgs) Handles btnEulaShow.Click
        Dim eulaFilePath As String

        eulaFilePath = Application.StartupPath & apiMessages_2116

        frmOnlineHelp.ShowEulaMode(eulaFilePath)

        ' Only approval records eulashown. Declining leaves any earlier value unchanged.
        If frmOnlineHelp.approved Then
            ChpExtUtils.RegistrySet("eulashown", "YES")
        End If
    End Sub
End Class
