Partial Class frmIncidentReport
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIncidentReport))
        Me.txtUserComments = New System.Windows.Forms.TextBox()
        Me.lblReportIncidentWarning = New System.Windows.Forms.Label()
        Me.lblReportIncidentQuestion = New System.Windows.Forms.Label()
        Me.lblReportIncidentInfo = New System.Windows.Forms.Label()
        Me.lblReportIncidentInvite2 = New System.Windows.Forms.Label()
        Me.lblReportIncidentInvite1 = New System.Windows.Forms.Label()
        Me.btnYes = New System.Windows.Forms.Button()
        Me.btnNo = New System.Windows.Forms.Button()
        Me.pctWarning = New System.Windows.Forms.PictureBox()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabSetLanguage = New System.Windows.Forms.TabPage()
        Me.ApplicationTitle = New System.Windows.Forms.Label()
        Me.lblSlogan = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.tabUserSupport = New System.Windows.Forms.TabPage()
        Me.lstAttachedFiles = New System.Windows.Forms.ListView()
        Me.clnName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblFileSize = New System.Windows.Forms.Label()
        Me.lblAddFiles = New System.Windows.Forms.Label()
        Me.btnAddFile = New System.Windows.Forms.Button()
        Me.btnRemoveFile = New System.Windows.Forms.Button()
        Me.btnReportSend = New System.Windows.Forms.Button()
        Me.lblSupportInvite = New System.Windows.Forms.Label()
        Me.tabChooseIcons = New System.Windows.Forms.TabPage()
        Me.chkCheckOlderVersions = New System.Windows.Forms.CheckBox()
        Me.chkAlwaysOpenMatchingMedia = New System.Windows.Forms.CheckBox()
        Me.chkUseExternalReader = New System.Windows.Forms.CheckBox()
        Me.pctMenus = New System.Windows.Forms.PictureBox()
        Me.chkShowMenus = New System.Windows.Forms.CheckBox()
        Me.chkShowToolBars = New System.Windows.Forms.CheckBox()
        Me.lblChooseColors = New System.Windows.Forms.Label()
        Me.pctColors = New System.Windows.Forms.PictureBox()
        Me.btnSetColor = New System.Windows.Forms.Button()
        Me.lblIconsTitle = New System.Windows.Forms.Label()
        Me.tabLicence = New System.Windows.Forms.TabPage()
        Me.txtHDDKey = New System.Windows.Forms.TextBox()
        Me.pnlInfo = New System.Windows.Forms.Panel()
        Me.btnEulaShow = New System.Windows.Forms.Button()
        Me.pnlSending = New System.Windows.Forms.Panel()
        Me.lblLicenceSending = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnUSBRead = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.pnlKeyInput = New System.Windows.Forms.Panel()
        Me.btnKeyValidate = New System.Windows.Forms.Button()
        Me.lblLicenceCopyInvite = New System.Windows.Forms.Label()
        Me.txtKey5 = New System.Windows.Forms.TextBox()
        Me.txtKey4 = New System.Windows.Forms.TextBox()
        Me.txtKey3 = New System.Windows.Forms.TextBox()
        Me.txtKey2 = New System.Windows.Forms.TextBox()
        Me.txtKey1 = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtLicence = New System.Windows.Forms.RichTextBox()
        Me.lblLicenceIndication = New System.Windows.Forms.Label()
        Me.lblLicenceStatus = New System.Windows.Forms.Label()
        Me.lblRemainingCharacters = New System.Windows.Forms.Label()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.lblComents = New System.Windows.Forms.Label()
        Me.cmbCivility = New System.Windows.Forms.ComboBox()
        Me.lblCivility = New System.Windows.Forms.Label()
        Me.lblMailMismatch = New System.Windows.Forms.Label()
        Me.lblLicenceMandatoryFields = New System.Windows.Forms.Label()
        Me.txtMailAddressControl = New System.Windows.Forms.TextBox()
        Me.lblMailControl = New System.Windows.Forms.Label()
        Me.txtMailAddress = New System.Windows.Forms.TextBox()
        Me.lblMail = New System.Windows.Forms.Label()
        Me.txtSurname = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblSurname = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.btnRequestByMail = New System.Windows.Forms.Button()
        Me.lblMailValidStatus = New System.Windows.Forms.Label()
        Me.btnLicenceInput = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.bgwSendMail = New System.ComponentModel.BackgroundWorker()
        Me.dlgLicenceSeek = New System.Windows.Forms.OpenFileDialog()
        Me.btnMainCancel = New System.Windows.Forms.Button()
        Me.dlgAddFile = New System.Windows.Forms.OpenFileDialog()
        Me.dlgSetColors = New System.Windows.Forms.ColorDialog()
        Me.ubstEnglish = New Champollion.usrBistableLabel()
        Me.ubstFrench = New Champollion.usrBistableLabel()
        Me.ubsSmallGraphicIcon = New Champollion.usrBistableLabel()
        Me.ubsGraphicIcon = New Champollion.usrBistableLabel()
        CType(Me.pctWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMain.SuspendLayout()
        Me.tabSetLanguage.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabUserSupport.SuspendLayout()
        Me.tabChooseIcons.SuspendLayout()
        CType(Me.pctMenus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctColors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabLicence.SuspendLayout()
        Me.pnlInfo.SuspendLayout()
        Me.pnlSending.SuspendLayout()
        Me.pnlKeyInput.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtUserComments
        '
        Me.txtUserComments.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserComments.Location = New System.Drawing.Point(17, 86)
        Me.txtUserComments.Multiline = True
        Me.txtUserComments.Name = "txtUserComments"
        Me.txtUserComments.Size = New System.Drawing.Size(695, 290)
        Me.txtUserComments.TabIndex = 0
        '
        'lblReportIncidentWarning
        '
        Me.lblReportIncidentWarning.AutoSize = True
        Me.lblReportIncidentWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportIncidentWarning.Location = New System.Drawing.Point(107, 20)
        Me.lblReportIncidentWarning.Name = "lblReportIncidentWarning"
        Me.lblReportIncidentWarning.Size = New System.Drawing.Size(396, 13)
        Me.lblReportIncidentWarning.TabIndex = 1
        Me.lblReportIncidentWarning.Text = "Il semblerait que Champollion 2.0 ne se soit pas arrêté correctement."
        '
        'lblReportIncidentQuestion
        '
        Me.lblReportIncidentQuestion.AutoSize = True
        Me.lblReportIncidentQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportIncidentQuestion.Location = New System.Drawing.Point(14, 399)
        Me.lblReportIncidentQuestion.Name = "lblReportIncidentQuestion"
        Me.lblReportIncidentQuestion.Size = New System.Drawing.Size(430, 13)
        Me.lblReportIncidentQuestion.TabIndex = 2
        Me.lblReportIncidentQuestion.Text = "Autorisez-vous l'émission d'un rapport d'erreur afin de cerner le problème ?"
        '
        'lblReportIncidentInfo
        '
        Me.lblReportIncidentInfo.AutoSize = True
        Me.lblReportIncidentInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportIncidentInfo.Location = New System.Drawing.Point(14, 386)
        Me.lblReportIncidentInfo.Name = "lblReportIncidentInfo"
        Me.lblReportIncidentInfo.Size = New System.Drawing.Size(299, 13)
        Me.lblReportIncidentInfo.TabIndex = 3
        Me.lblReportIncidentInfo.Text = "Ce rapport ne contient aucune donnée personnelle."
        '
        'lblReportIncidentInvite2
        '
        Me.lblReportIncidentInvite2.AutoSize = True
        Me.lblReportIncidentInvite2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportIncidentInvite2.Location = New System.Drawing.Point(107, 70)
        Me.lblReportIncidentInvite2.Name = "lblReportIncidentInvite2"
        Me.lblReportIncidentInvite2.Size = New System.Drawing.Size(285, 13)
        Me.lblReportIncidentInvite2.TabIndex = 4
        Me.lblReportIncidentInvite2.Text = "et tout autre renseignement que vous jugez utile."
        '
        'lblReportIncidentInvite1
        '
        Me.lblReportIncidentInvite1.AutoSize = True
        Me.lblReportIncidentInvite1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportIncidentInvite1.Location = New System.Drawing.Point(107, 57)
        Me.lblReportIncidentInvite1.Name = "lblReportIncidentInvite1"
        Me.lblReportIncidentInvite1.Size = New System.Drawing.Size(505, 13)
        Me.lblReportIncidentInvite1.TabIndex = 5
        Me.lblReportIncidentInvite1.Text = "Facultatif: merci de préciser les circonstances pendant lesquelles s'est produite " &
    "l'erreur,"
        '
        'btnYes
        '
        Me.btnYes.Location = New System.Drawing.Point(541, 390)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(84, 31)
        Me.btnYes.TabIndex = 1
        Me.btnYes.Text = "Oui"
        Me.btnYes.UseVisualStyleBackColor = True
        '
        'btnNo
        '
        Me.btnNo.Location = New System.Drawing.Point(631, 390)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(84, 31)
        Me.btnNo.TabIndex = 2
        Me.btnNo.Text = "Non"
        Me.btnNo.UseVisualStyleBackColor = True
        '
        'pctWarning
        '
        Me.pctWarning.Location = New System.Drawing.Point(17, 19)
        Me.pctWarning.Name = "pctWarning"
        Me.pctWarning.Size = New System.Drawing.Size(47, 51)
        Me.pctWarning.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctWarning.TabIndex = 8
        Me.pctWarning.TabStop = False
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabSetLanguage)
        Me.tabMain.Controls.Add(Me.tabUserSupport)
        Me.tabMain.Controls.Add(Me.tabChooseIcons)
        Me.tabMain.Controls.Add(Me.tabLicence)
        Me.tabMain.Location = New System.Drawing.Point(12, 12)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(1010, 470)
        Me.tabMain.TabIndex = 9
        '
        'tabSetLanguage
        '
        Me.tabSetLanguage.BackColor = System.Drawing.Color.Wheat
        Me.tabSetLanguage.Controls.Add(Me.ApplicationTitle)
        Me.tabSetLanguage.Controls.Add(Me.lblSlogan)
        Me.tabSetLanguage.Controls.Add(Me.ubstEnglish)
        Me.tabSetLanguage.Controls.Add(Me.PictureBox2)
        Me.tabSetLanguage.Controls.Add(Me.ubstFrench)
        Me.tabSetLanguage.Location = New System.Drawing.Point(4, 22)
        Me.tabSetLanguage.Name = "tabSetLanguage"
        Me.tabSetLanguage.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSetLanguage.Size = New System.Drawing.Size(1002, 444)
        Me.tabSetLanguage.TabIndex = 2
        Me.tabSetLanguage.Text = "Langue"
        '
        'ApplicationTitle
        '
        Me.ApplicationTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ApplicationTitle.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationTitle.Font = New System.Drawing.Font("Monotype Corsiva", 39.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplicationTitle.Image = My.Resources.Resources.std_title_20
        Me.ApplicationTitle.Location = New System.Drawing.Point(442, 47)
        Me.ApplicationTitle.Name = "ApplicationTitle"
        Me.ApplicationTitle.Size = New System.Drawing.Size(367, 73)
        Me.ApplicationTitle.TabIndex = 12
        Me.ApplicationTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSlogan
        '
        Me.lblSlogan.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSlogan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(19, Byte), Integer))
        Me.lblSlogan.Location = New System.Drawing.Point(449, 134)
        Me.lblSlogan.Name = "lblSlogan"
        Me.lblSlogan.Size = New System.Drawing.Size(360, 38)
        Me.lblSlogan.TabIndex = 11
        Me.lblSlogan.Text = "Le scribe des paléographes avisés."
        Me.lblSlogan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.SplashScreen
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Location = New System.Drawing.Point(6, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(323, 397)
        Me.PictureBox2.TabIndex = 8
        Me.PictureBox2.TabStop = False
        '
        'tabUserSupport
        '
        Me.tabUserSupport.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tabUserSupport.Controls.Add(Me.lstAttachedFiles)
        Me.tabUserSupport.Controls.Add(Me.lblFileSize)
        Me.tabUserSupport.Controls.Add(Me.lblAddFiles)
        Me.tabUserSupport.Controls.Add(Me.btnAddFile)
        Me.tabUserSupport.Controls.Add(Me.btnRemoveFile)
        Me.tabUserSupport.Controls.Add(Me.btnReportSend)
        Me.tabUserSupport.Controls.Add(Me.lblSupportInvite)
        Me.tabUserSupport.Controls.Add(Me.pctWarning)
        Me.tabUserSupport.Controls.Add(Me.txtUserComments)
        Me.tabUserSupport.Controls.Add(Me.btnNo)
        Me.tabUserSupport.Controls.Add(Me.lblReportIncidentWarning)
        Me.tabUserSupport.Controls.Add(Me.btnYes)
        Me.tabUserSupport.Controls.Add(Me.lblReportIncidentQuestion)
        Me.tabUserSupport.Controls.Add(Me.lblReportIncidentInvite1)
        Me.tabUserSupport.Controls.Add(Me.lblReportIncidentInfo)
        Me.tabUserSupport.Controls.Add(Me.lblReportIncidentInvite2)
        Me.tabUserSupport.Location = New System.Drawing.Point(4, 22)
        Me.tabUserSupport.Name = "tabUserSupport"
        Me.tabUserSupport.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUserSupport.Size = New System.Drawing.Size(1002, 444)
        Me.tabUserSupport.TabIndex = 0
        Me.tabUserSupport.Text = "Support technique"
        '
        'lstAttachedFiles
        '
        Me.lstAttachedFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clnName})
        Me.lstAttachedFiles.FullRowSelect = True
        Me.lstAttachedFiles.GridLines = True
        Me.lstAttachedFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstAttachedFiles.HideSelection = False
        Me.lstAttachedFiles.Location = New System.Drawing.Point(718, 86)
        Me.lstAttachedFiles.Name = "lstAttachedFiles"
        Me.lstAttachedFiles.ShowItemToolTips = True
        Me.lstAttachedFiles.Size = New System.Drawing.Size(278, 290)
        Me.lstAttachedFiles.TabIndex = 16
        Me.lstAttachedFiles.UseCompatibleStateImageBehavior = False
        Me.lstAttachedFiles.View = System.Windows.Forms.View.Details
        Me.lstAttachedFiles.Visible = False
        '
        'clnName
        '
        Me.clnName.Text = "Pièce jointe"
        Me.clnName.Width = 274
        '
        'lblFileSize
        '
        Me.lblFileSize.AutoSize = True
        Me.lblFileSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileSize.Location = New System.Drawing.Point(721, 399)
        Me.lblFileSize.Name = "lblFileSize"
        Me.lblFileSize.Size = New System.Drawing.Size(125, 13)
        Me.lblFileSize.TabIndex = 15
        Me.lblFileSize.Text = "Taille: 0 / 5 Mo maximum"
        Me.lblFileSize.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblFileSize.Visible = False
        '
        'lblAddFiles
        '
        Me.lblAddFiles.AutoSize = True
        Me.lblAddFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddFiles.Location = New System.Drawing.Point(676, 20)
        Me.lblAddFiles.Name = "lblAddFiles"
        Me.lblAddFiles.Size = New System.Drawing.Size(320, 13)
        Me.lblAddFiles.TabIndex = 14
        Me.lblAddFiles.Text = "Facultatif: Cliquez sur Ajouter pour joindre ou un plusieurs fichier(s)."
        Me.lblAddFiles.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAddFiles.Visible = False
        '
        'btnAddFile
        '
        Me.btnAddFile.Location = New System.Drawing.Point(718, 49)
        Me.btnAddFile.Name = "btnAddFile"
        Me.btnAddFile.Size = New System.Drawing.Size(84, 31)
        Me.btnAddFile.TabIndex = 12
        Me.btnAddFile.Text = "Ajouter ..."
        Me.btnAddFile.UseVisualStyleBackColor = True
        Me.btnAddFile.Visible = False
        '
        'btnRemoveFile
        '
        Me.btnRemoveFile.Enabled = False
        Me.btnRemoveFile.Location = New System.Drawing.Point(912, 49)
        Me.btnRemoveFile.Name = "btnRemoveFile"
        Me.btnRemoveFile.Size = New System.Drawing.Size(84, 31)
        Me.btnRemoveFile.TabIndex = 11
        Me.btnRemoveFile.Text = "Enlever"
        Me.btnRemoveFile.UseVisualStyleBackColor = True
        Me.btnRemoveFile.Visible = False
        '
        'btnReportSend
        '
        Me.btnReportSend.Location = New System.Drawing.Point(17, 24)
        Me.btnReportSend.Name = "btnReportSend"
        Me.btnReportSend.Size = New System.Drawing.Size(84, 31)
        Me.btnReportSend.TabIndex = 10
        Me.btnReportSend.Text = "Envoyer"
        Me.btnReportSend.UseVisualStyleBackColor = True
        '
        'lblSupportInvite
        '
        Me.lblSupportInvite.AutoSize = True
        Me.lblSupportInvite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupportInvite.Location = New System.Drawing.Point(107, 33)
        Me.lblSupportInvite.Name = "lblSupportInvite"
        Me.lblSupportInvite.Size = New System.Drawing.Size(354, 13)
        Me.lblSupportInvite.TabIndex = 9
        Me.lblSupportInvite.Text = "Vous pouvez envoyer un commentaire  au support technique."
        Me.lblSupportInvite.Visible = False
        '
        'tabChooseIcons
        '
        Me.tabChooseIcons.BackColor = System.Drawing.SystemColors.Control
        Me.tabChooseIcons.Controls.Add(Me.chkCheckOlderVersions)
        Me.tabChooseIcons.Controls.Add(Me.chkAlwaysOpenMatchingMedia)
        Me.tabChooseIcons.Controls.Add(Me.chkUseExternalReader)
        Me.tabChooseIcons.Controls.Add(Me.pctMenus)
        Me.tabChooseIcons.Controls.Add(Me.chkShowMenus)
        Me.tabChooseIcons.Controls.Add(Me.chkShowToolBars)
        Me.tabChooseIcons.Controls.Add(Me.lblChooseColors)
        Me.tabChooseIcons.Controls.Add(Me.pctColors)
        Me.tabChooseIcons.Controls.Add(Me.btnSetColor)
        Me.tabChooseIcons.Controls.Add(Me.lblIconsTitle)
        Me.tabChooseIcons.Controls.Add(Me.ubsSmallGraphicIcon)
        Me.tabChooseIcons.Controls.Add(Me.ubsGraphicIcon)
        Me.tabChooseIcons.Location = New System.Drawing.Point(4, 22)
        Me.tabChooseIcons.Name = "tabChooseIcons"
        Me.tabChooseIcons.Padding = New System.Windows.Forms.Padding(3)
        Me.tabChooseIcons.Size = New System.Drawing.Size(1002, 444)
        Me.tabChooseIcons.TabIndex = 1
        Me.tabChooseIcons.Text = "Apparence"
        '
        'chkCheckOlderVersions
        '
        Me.chkCheckOlderVersions.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCheckOlderVersions.Location = New System.Drawing.Point(408, 225)
        Me.chkCheckOlderVersions.Name = "chkCheckOlderVersions"
        Me.chkCheckOlderVersions.Size = New System.Drawing.Size(236, 67)
        Me.chkCheckOlderVersions.TabIndex = 24
        Me.chkCheckOlderVersions.Text = "Vérifier la présence d'anciennes versions au démarrage"
        Me.chkCheckOlderVersions.UseVisualStyleBackColor = True
        '
        'chkAlwaysOpenMatchingMedia
        '
        Me.chkAlwaysOpenMatchingMedia.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAlwaysOpenMatchingMedia.Location = New System.Drawing.Point(408, 298)
        Me.chkAlwaysOpenMatchingMedia.Name = "chkAlwaysOpenMatchingMedia"
        Me.chkAlwaysOpenMatchingMedia.Size = New System.Drawing.Size(236, 67)
        Me.chkAlwaysOpenMatchingMedia.TabIndex = 23
        Me.chkAlwaysOpenMatchingMedia.Text = "Toujours ouvrir l'image correspondante au texte"
        Me.chkAlwaysOpenMatchingMedia.UseVisualStyleBackColor = True
        '
        'chkUseExternalReader
        '
        Me.chkUseExternalReader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseExternalReader.Location = New System.Drawing.Point(408, 371)
        Me.chkUseExternalReader.Name = "chkUseExternalReader"
        Me.chkUseExternalReader.Size = New System.Drawing.Size(236, 67)
        Me.chkUseExternalReader.TabIndex = 22
        Me.chkUseExternalReader.Text = "Utiliser un lecteur externe pour l'aide en ligne"
        Me.chkUseExternalReader.UseVisualStyleBackColor = True
        '
        'pctMenus
        '
        Me.pctMenus.Image = My.Resources.Resources.menu_FR
        Me.pctMenus.Location = New System.Drawing.Point(40, 299)
        Me.pctMenus.Name = "pctMenus"
        Me.pctMenus.Size = New System.Drawing.Size(338, 139)
        Me.pctMenus.TabIndex = 21
        Me.pctMenus.TabStop = False
        '
        'chkShowMenus
        '
        Me.chkShowMenus.AutoSize = True
        Me.chkShowMenus.Checked = True
        Me.chkShowMenus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowMenus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowMenus.Location = New System.Drawing.Point(10, 269)
        Me.chkShowMenus.Name = "chkShowMenus"
        Me.chkShowMenus.Size = New System.Drawing.Size(170, 24)
        Me.chkShowMenus.TabIndex = 20
        Me.chkShowMenus.Text = "Utiliser les menus"
        Me.chkShowMenus.UseVisualStyleBackColor = True
        '
        'chkShowToolBars
        '
        Me.chkShowToolBars.AutoSize = True
        Me.chkShowToolBars.Checked = True
        Me.chkShowToolBars.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowToolBars.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowToolBars.Location = New System.Drawing.Point(10, 30)
        Me.chkShowToolBars.Name = "chkShowToolBars"
        Me.chkShowToolBars.Size = New System.Drawing.Size(239, 24)
        Me.chkShowToolBars.TabIndex = 19
        Me.chkShowToolBars.Text = "Utiliser les barres d'icones"
        Me.chkShowToolBars.UseVisualStyleBackColor = True
        '
        'lblChooseColors
        '
        Me.lblChooseColors.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChooseColors.Location = New System.Drawing.Point(653, 3)
        Me.lblChooseColors.Name = "lblChooseColors"
        Me.lblChooseColors.Size = New System.Drawing.Size(343, 73)
        Me.lblChooseColors.TabIndex = 18
        Me.lblChooseColors.Text = "Choisissez la couleur des fenêtres"
        Me.lblChooseColors.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pctColors
        '
        Me.pctColors.Image = My.Resources.Resources.chpNuances
        Me.pctColors.Location = New System.Drawing.Point(667, 79)
        Me.pctColors.Name = "pctColors"
        Me.pctColors.Size = New System.Drawing.Size(321, 287)
        Me.pctColors.TabIndex = 17
        Me.pctColors.TabStop = False
        '
        'btnSetColor
        '
        Me.btnSetColor.Location = New System.Drawing.Point(887, 409)
        Me.btnSetColor.Name = "btnSetColor"
        Me.btnSetColor.Size = New System.Drawing.Size(109, 29)
        Me.btnSetColor.TabIndex = 16
        Me.btnSetColor.Text = "Autres couleurs"
        Me.btnSetColor.UseVisualStyleBackColor = True
        '
        'lblIconsTitle
        '
        Me.lblIconsTitle.AutoSize = True
        Me.lblIconsTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIconsTitle.Location = New System.Drawing.Point(6, 61)
        Me.lblIconsTitle.Name = "lblIconsTitle"
        Me.lblIconsTitle.Size = New System.Drawing.Size(440, 20)
        Me.lblIconsTitle.TabIndex = 15
        Me.lblIconsTitle.Text = "Cliquez sur le jeu d'icônes que vous souhaitez utiliser."
        '
        'tabLicence
        '
        Me.tabLicence.BackColor = System.Drawing.Color.Wheat
        Me.tabLicence.Controls.Add(Me.txtHDDKey)
        Me.tabLicence.Controls.Add(Me.pnlInfo)
        Me.tabLicence.Location = New System.Drawing.Point(4, 22)
        Me.tabLicence.Name = "tabLicence"
        Me.tabLicence.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLicence.Size = New System.Drawing.Size(1002, 444)
        Me.tabLicence.TabIndex = 3
        Me.tabLicence.Text = "Licence"
        '
        'txtHDDKey
        '
        Me.txtHDDKey.Location = New System.Drawing.Point(110, 451)
        Me.txtHDDKey.Name = "txtHDDKey"
        Me.txtHDDKey.ReadOnly = True
        Me.txtHDDKey.Size = New System.Drawing.Size(385, 20)
        Me.txtHDDKey.TabIndex = 28
        Me.txtHDDKey.Visible = False
        '
        'pnlInfo
        '
        Me.pnlInfo.BackColor = System.Drawing.Color.Wheat
        Me.pnlInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlInfo.Controls.Add(Me.btnEulaShow)
        Me.pnlInfo.Controls.Add(Me.pnlSending)
        Me.pnlInfo.Controls.Add(Me.btnUSBRead)
        Me.pnlInfo.Controls.Add(Me.btnHelp)
        Me.pnlInfo.Controls.Add(Me.pnlKeyInput)
        Me.pnlInfo.Controls.Add(Me.Panel1)
        Me.pnlInfo.Controls.Add(Me.lblLicenceStatus)
        Me.pnlInfo.Controls.Add(Me.lblRemainingCharacters)
        Me.pnlInfo.Controls.Add(Me.txtComments)
        Me.pnlInfo.Controls.Add(Me.lblComents)
        Me.pnlInfo.Controls.Add(Me.cmbCivility)
        Me.pnlInfo.Controls.Add(Me.lblCivility)
        Me.pnlInfo.Controls.Add(Me.lblMailMismatch)
        Me.pnlInfo.Controls.Add(Me.lblLicenceMandatoryFields)
        Me.pnlInfo.Controls.Add(Me.txtMailAddressControl)
        Me.pnlInfo.Controls.Add(Me.lblMailControl)
        Me.pnlInfo.Controls.Add(Me.txtMailAddress)
        Me.pnlInfo.Controls.Add(Me.lblMail)
        Me.pnlInfo.Controls.Add(Me.txtSurname)
        Me.pnlInfo.Controls.Add(Me.txtName)
        Me.pnlInfo.Controls.Add(Me.lblSurname)
        Me.pnlInfo.Controls.Add(Me.lblName)
        Me.pnlInfo.Controls.Add(Me.btnRequestByMail)
        Me.pnlInfo.Controls.Add(Me.lblMailValidStatus)
        Me.pnlInfo.Controls.Add(Me.btnLicenceInput)
        Me.pnlInfo.Location = New System.Drawing.Point(6, 6)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Size = New System.Drawing.Size(506, 434)
        Me.pnlInfo.TabIndex = 30
        '
        'btnEulaShow
        '
        Me.btnEulaShow.Image = My.Resources.Resources.grp_eula
        Me.btnEulaShow.Location = New System.Drawing.Point(444, 4)
        Me.btnEulaShow.Name = "btnEulaShow"
        Me.btnEulaShow.Size = New System.Drawing.Size(55, 55)
        Me.btnEulaShow.TabIndex = 64
        Me.btnEulaShow.UseVisualStyleBackColor = True
        '
        'pnlSending
        '
        Me.pnlSending.Controls.Add(Me.lblLicenceSending)
        Me.pnlSending.Controls.Add(Me.ProgressBar1)
        Me.pnlSending.Location = New System.Drawing.Point(482, 267)
        Me.pnlSending.Name = "pnlSending"
        Me.pnlSending.Size = New System.Drawing.Size(507, 164)
        Me.pnlSending.TabIndex = 34
        Me.pnlSending.Visible = False
        '
        'lblLicenceSending
        '
        Me.lblLicenceSending.AutoSize = True
        Me.lblLicenceSending.Location = New System.Drawing.Point(5, 11)
        Me.lblLicenceSending.Name = "lblLicenceSending"
        Me.lblLicenceSending.Size = New System.Drawing.Size(212, 13)
        Me.lblLicenceSending.TabIndex = 13
        Me.lblLicenceSending.Text = "Envoi de la demande de licence en cours..."
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 30)
        Me.ProgressBar1.MarqueeAnimationSpeed = 25
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(474, 23)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 0
        Me.ProgressBar1.Value = 100
        '
        'btnUSBRead
        '
        Me.btnUSBRead.Location = New System.Drawing.Point(340, 318)
        Me.btnUSBRead.Name = "btnUSBRead"
        Me.btnUSBRead.Size = New System.Drawing.Size(161, 35)
        Me.btnUSBRead.TabIndex = 63
        Me.btnUSBRead.Text = "Lire une clef USB"
        Me.btnUSBRead.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Image = My.Resources.Resources.grp_Help
        Me.btnHelp.Location = New System.Drawing.Point(3, 203)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(56, 56)
        Me.btnHelp.TabIndex = 62
        Me.btnHelp.UseVisualStyleBackColor = True
        Me.btnHelp.Visible = False
        '
        'pnlKeyInput
        '
        Me.pnlKeyInput.Controls.Add(Me.btnKeyValidate)
        Me.pnlKeyInput.Controls.Add(Me.lblLicenceCopyInvite)
        Me.pnlKeyInput.Controls.Add(Me.txtKey5)
        Me.pnlKeyInput.Controls.Add(Me.txtKey4)
        Me.pnlKeyInput.Controls.Add(Me.txtKey3)
        Me.pnlKeyInput.Controls.Add(Me.txtKey2)
        Me.pnlKeyInput.Controls.Add(Me.txtKey1)
        Me.pnlKeyInput.Location = New System.Drawing.Point(6, 359)
        Me.pnlKeyInput.Name = "pnlKeyInput"
        Me.pnlKeyInput.Size = New System.Drawing.Size(496, 67)
        Me.pnlKeyInput.TabIndex = 61
        Me.pnlKeyInput.Visible = False
        '
        'btnKeyValidate
        '
        Me.btnKeyValidate.Location = New System.Drawing.Point(368, 3)
        Me.btnKeyValidate.Name = "btnKeyValidate"
        Me.btnKeyValidate.Size = New System.Drawing.Size(125, 61)
        Me.btnKeyValidate.TabIndex = 14
        Me.btnKeyValidate.Text = "Valider ma licence"
        Me.btnKeyValidate.UseVisualStyleBackColor = True
        Me.btnKeyValidate.Visible = False
        '
        'lblLicenceCopyInvite
        '
        Me.lblLicenceCopyInvite.AutoSize = True
        Me.lblLicenceCopyInvite.Location = New System.Drawing.Point(3, 3)
        Me.lblLicenceCopyInvite.Name = "lblLicenceCopyInvite"
        Me.lblLicenceCopyInvite.Size = New System.Drawing.Size(182, 13)
        Me.lblLicenceCopyInvite.TabIndex = 8
        Me.lblLicenceCopyInvite.Text = "Recopiez ici votre numéro de licence"
        '
        'txtKey5
        '
        Me.txtKey5.Location = New System.Drawing.Point(294, 24)
        Me.txtKey5.MaxLength = 5
        Me.txtKey5.Name = "txtKey5"
        Me.txtKey5.Size = New System.Drawing.Size(67, 20)
        Me.txtKey5.TabIndex = 13
        Me.txtKey5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtKey4
        '
        Me.txtKey4.Location = New System.Drawing.Point(221, 24)
        Me.txtKey4.MaxLength = 5
        Me.txtKey4.Name = "txtKey4"
        Me.txtKey4.Size = New System.Drawing.Size(67, 20)
        Me.txtKey4.TabIndex = 12
        Me.txtKey4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtKey3
        '
        Me.txtKey3.Location = New System.Drawing.Point(148, 24)
        Me.txtKey3.MaxLength = 5
        Me.txtKey3.Name = "txtKey3"
        Me.txtKey3.Size = New System.Drawing.Size(67, 20)
        Me.txtKey3.TabIndex = 11
        Me.txtKey3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtKey2
        '
        Me.txtKey2.Location = New System.Drawing.Point(75, 24)
        Me.txtKey2.MaxLength = 5
        Me.txtKey2.Name = "txtKey2"
        Me.txtKey2.Size = New System.Drawing.Size(67, 20)
        Me.txtKey2.TabIndex = 10
        Me.txtKey2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtKey1
        '
        Me.txtKey1.Location = New System.Drawing.Point(2, 24)
        Me.txtKey1.MaxLength = 5
        Me.txtKey1.Name = "txtKey1"
        Me.txtKey1.Size = New System.Drawing.Size(67, 20)
        Me.txtKey1.TabIndex = 9
        Me.txtKey1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtLicence)
        Me.Panel1.Controls.Add(Me.lblLicenceIndication)
        Me.Panel1.Location = New System.Drawing.Point(498, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(305, 98)
        Me.Panel1.TabIndex = 28
        Me.Panel1.Visible = False
        '
        'txtLicence
        '
        Me.txtLicence.Location = New System.Drawing.Point(150, 3)
        Me.txtLicence.Name = "txtLicence"
        Me.txtLicence.Size = New System.Drawing.Size(845, 169)
        Me.txtLicence.TabIndex = 17
        Me.txtLicence.Text = ""
        '
        'lblLicenceIndication
        '
        Me.lblLicenceIndication.AutoSize = True
        Me.lblLicenceIndication.Location = New System.Drawing.Point(8, 15)
        Me.lblLicenceIndication.Name = "lblLicenceIndication"
        Me.lblLicenceIndication.Size = New System.Drawing.Size(48, 13)
        Me.lblLicenceIndication.TabIndex = 1
        Me.lblLicenceIndication.Text = "Licence:"
        '
        'lblLicenceStatus
        '
        Me.lblLicenceStatus.AutoSize = True
        Me.lblLicenceStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLicenceStatus.ForeColor = System.Drawing.Color.Red
        Me.lblLicenceStatus.Location = New System.Drawing.Point(2, 0)
        Me.lblLicenceStatus.Name = "lblLicenceStatus"
        Me.lblLicenceStatus.Size = New System.Drawing.Size(306, 20)
        Me.lblLicenceStatus.TabIndex = 59
        Me.lblLicenceStatus.Text = "Champollion 2.0 n'est pas enregistré."
        '
        'lblRemainingCharacters
        '
        Me.lblRemainingCharacters.AutoSize = True
        Me.lblRemainingCharacters.Location = New System.Drawing.Point(230, 263)
        Me.lblRemainingCharacters.Name = "lblRemainingCharacters"
        Me.lblRemainingCharacters.Size = New System.Drawing.Size(98, 13)
        Me.lblRemainingCharacters.TabIndex = 58
        Me.lblRemainingCharacters.Text = "500 signes restants"
        '
        'txtComments
        '
        Me.txtComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComments.Location = New System.Drawing.Point(133, 184)
        Me.txtComments.MaxLength = 500
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(351, 75)
        Me.txtComments.TabIndex = 6
        '
        'lblComents
        '
        Me.lblComents.AutoSize = True
        Me.lblComents.Location = New System.Drawing.Point(51, 185)
        Me.lblComents.Name = "lblComents"
        Me.lblComents.Size = New System.Drawing.Size(76, 13)
        Me.lblComents.TabIndex = 57
        Me.lblComents.Text = "Commentaires:"
        '
        'cmbCivility
        '
        Me.cmbCivility.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCivility.FormattingEnabled = True
        Me.cmbCivility.Items.AddRange(New Object() {"M.", "Mme.", "Mlle."})
        Me.cmbCivility.Location = New System.Drawing.Point(133, 54)
        Me.cmbCivility.Name = "cmbCivility"
        Me.cmbCivility.Size = New System.Drawing.Size(121, 21)
        Me.cmbCivility.TabIndex = 1
        '
        'lblCivility
        '
        Me.lblCivility.AutoSize = True
        Me.lblCivility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCivility.Location = New System.Drawing.Point(61, 57)
        Me.lblCivility.Name = "lblCivility"
        Me.lblCivility.Size = New System.Drawing.Size(66, 13)
        Me.lblCivility.TabIndex = 36
        Me.lblCivility.Text = "Civilité (*):"
        '
        'lblMailMismatch
        '
        Me.lblMailMismatch.AutoSize = True
        Me.lblMailMismatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMailMismatch.ForeColor = System.Drawing.Color.Red
        Me.lblMailMismatch.Location = New System.Drawing.Point(130, 299)
        Me.lblMailMismatch.Name = "lblMailMismatch"
        Me.lblMailMismatch.Size = New System.Drawing.Size(345, 16)
        Me.lblMailMismatch.TabIndex = 33
        Me.lblMailMismatch.Text = "Les deux adresses E-Mail ne correspondent pas."
        Me.lblMailMismatch.Visible = False
        '
        'lblLicenceMandatoryFields
        '
        Me.lblLicenceMandatoryFields.AutoSize = True
        Me.lblLicenceMandatoryFields.ForeColor = System.Drawing.Color.Black
        Me.lblLicenceMandatoryFields.Location = New System.Drawing.Point(3, 29)
        Me.lblLicenceMandatoryFields.Name = "lblLicenceMandatoryFields"
        Me.lblLicenceMandatoryFields.Size = New System.Drawing.Size(276, 13)
        Me.lblLicenceMandatoryFields.TabIndex = 14
        Me.lblLicenceMandatoryFields.Text = "Les champs marqués d'un astérisque (*) sont obligatoires."
        '
        'txtMailAddressControl
        '
        Me.txtMailAddressControl.Location = New System.Drawing.Point(133, 158)
        Me.txtMailAddressControl.MaxLength = 256
        Me.txtMailAddressControl.Name = "txtMailAddressControl"
        Me.txtMailAddressControl.Size = New System.Drawing.Size(351, 20)
        Me.txtMailAddressControl.TabIndex = 5
        Me.txtMailAddressControl.Visible = False
        '
        'lblMailControl
        '
        Me.lblMailControl.AutoSize = True
        Me.lblMailControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMailControl.Location = New System.Drawing.Point(3, 161)
        Me.lblMailControl.Name = "lblMailControl"
        Me.lblMailControl.Size = New System.Drawing.Size(124, 13)
        Me.lblMailControl.TabIndex = 12
        Me.lblMailControl.Text = "Recopier l'E-Mail (*):"
        Me.lblMailControl.Visible = False
        '
        'txtMailAddress
        '
        Me.txtMailAddress.Location = New System.Drawing.Point(133, 133)
        Me.txtMailAddress.MaxLength = 256
        Me.txtMailAddress.Name = "txtMailAddress"
        Me.txtMailAddress.Size = New System.Drawing.Size(351, 20)
        Me.txtMailAddress.TabIndex = 4
        '
        'lblMail
        '
        Me.lblMail.AutoSize = True
        Me.lblMail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMail.Location = New System.Drawing.Point(64, 136)
        Me.lblMail.Name = "lblMail"
        Me.lblMail.Size = New System.Drawing.Size(63, 13)
        Me.lblMail.TabIndex = 10
        Me.lblMail.Text = "E-Mail (*):"
        '
        'txtSurname
        '
        Me.txtSurname.Location = New System.Drawing.Point(133, 107)
        Me.txtSurname.MaxLength = 256
        Me.txtSurname.Name = "txtSurname"
        Me.txtSurname.Size = New System.Drawing.Size(351, 20)
        Me.txtSurname.TabIndex = 3
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(133, 81)
        Me.txtName.MaxLength = 256
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(351, 20)
        Me.txtName.TabIndex = 2
        '
        'lblSurname
        '
        Me.lblSurname.AutoSize = True
        Me.lblSurname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSurname.Location = New System.Drawing.Point(57, 110)
        Me.lblSurname.Name = "lblSurname"
        Me.lblSurname.Size = New System.Drawing.Size(70, 13)
        Me.lblSurname.TabIndex = 1
        Me.lblSurname.Text = "Prénom (*):"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(74, 84)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(53, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Nom (*):"
        '
        'btnRequestByMail
        '
        Me.btnRequestByMail.Location = New System.Drawing.Point(6, 318)
        Me.btnRequestByMail.Name = "btnRequestByMail"
        Me.btnRequestByMail.Size = New System.Drawing.Size(161, 35)
        Me.btnRequestByMail.TabIndex = 7
        Me.btnRequestByMail.Text = "Demander ma licence"
        Me.btnRequestByMail.UseVisualStyleBackColor = True
        Me.btnRequestByMail.Visible = False
        '
        'lblMailValidStatus
        '
        Me.lblMailValidStatus.AutoSize = True
        Me.lblMailValidStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMailValidStatus.ForeColor = System.Drawing.Color.Red
        Me.lblMailValidStatus.Location = New System.Drawing.Point(130, 283)
        Me.lblMailValidStatus.Name = "lblMailValidStatus"
        Me.lblMailValidStatus.Size = New System.Drawing.Size(345, 16)
        Me.lblMailValidStatus.TabIndex = 35
        Me.lblMailValidStatus.Text = "Les deux adresses E-Mail ne correspondent pas."
        Me.lblMailValidStatus.Visible = False
        '
        'btnLicenceInput
        '
        Me.btnLicenceInput.Location = New System.Drawing.Point(173, 318)
        Me.btnLicenceInput.Name = "btnLicenceInput"
        Me.btnLicenceInput.Size = New System.Drawing.Size(161, 35)
        Me.btnLicenceInput.TabIndex = 8
        Me.btnLicenceInput.Text = "J'ai reçu ma licence"
        Me.btnLicenceInput.UseVisualStyleBackColor = True
        Me.btnLicenceInput.Visible = False
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(780, 513)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(91, 29)
        Me.btnNext.TabIndex = 10
        Me.btnNext.Text = "Suivant >"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnPrevious
        '
        Me.btnPrevious.Enabled = False
        Me.btnPrevious.Location = New System.Drawing.Point(683, 513)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(91, 29)
        Me.btnPrevious.TabIndex = 11
        Me.btnPrevious.Text = "< Précédent"
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(931, 513)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(91, 29)
        Me.btnApply.TabIndex = 12
        Me.btnApply.Text = "Appliquer"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'dlgLicenceSeek
        '
        Me.dlgLicenceSeek.FileName = "Licence.txt"
        Me.dlgLicenceSeek.Title = "Sélectionnez le fichier de licence"
        '
        'btnMainCancel
        '
        Me.btnMainCancel.Location = New System.Drawing.Point(12, 513)
        Me.btnMainCancel.Name = "btnMainCancel"
        Me.btnMainCancel.Size = New System.Drawing.Size(91, 29)
        Me.btnMainCancel.TabIndex = 13
        Me.btnMainCancel.Text = "Annuler"
        Me.btnMainCancel.UseVisualStyleBackColor = True
        '
        'dlgAddFile
        '
        Me.dlgAddFile.AddExtension = False
        Me.dlgAddFile.FileName = "*.*"
        Me.dlgAddFile.Filter = "Tous les fichiers|*.*|Image|*.jpg|texte|*.txt|Document PDF|*.pdf"
        Me.dlgAddFile.Multiselect = True
        Me.dlgAddFile.Title = "Sélectionnez le(s) fichier(s) ) joindre"
        '
        'ubstEnglish
        '
        Me.ubstEnglish.Location = New System.Drawing.Point(335, 225)
        Me.ubstEnglish.Name = "ubstEnglish"
        Me.ubstEnglish.selectColor = System.Drawing.SystemColors.HotTrack
        Me.ubstEnglish.Size = New System.Drawing.Size(326, 183)
        Me.ubstEnglish.TabIndex = 9
        Me.ubstEnglish.toolTip = ""
        Me.ubstEnglish.usrAutoToggle = False
        Me.ubstEnglish.usrColor = System.Drawing.SystemColors.Control
        Me.ubstEnglish.usrFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ubstEnglish.usrForeColor = System.Drawing.SystemColors.ControlText
        Me.ubstEnglish.usrFrameMargin = 12
        Me.ubstEnglish.usrImage = CType(resources.GetObject("ubstEnglish.usrImage"), System.Drawing.Image)
        Me.ubstEnglish.usrSelect = False
        Me.ubstEnglish.usrText = ""
        '
        'ubstFrench
        '
        Me.ubstFrench.Location = New System.Drawing.Point(667, 225)
        Me.ubstFrench.Name = "ubstFrench"
        Me.ubstFrench.selectColor = System.Drawing.SystemColors.HotTrack
        Me.ubstFrench.Size = New System.Drawing.Size(326, 183)
        Me.ubstFrench.TabIndex = 10
        Me.ubstFrench.toolTip = ""
        Me.ubstFrench.usrAutoToggle = False
        Me.ubstFrench.usrColor = System.Drawing.SystemColors.Control
        Me.ubstFrench.usrFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ubstFrench.usrForeColor = System.Drawing.SystemColors.ControlText
        Me.ubstFrench.usrFrameMargin = 12
        Me.ubstFrench.usrImage = CType(resources.GetObject("ubstFrench.usrImage"), System.Drawing.Image)
        Me.ubstFrench.usrSelect = True
        Me.ubstFrench.usrText = ""
        '
        'ubsSmallGraphicIcon
        '
        Me.ubsSmallGraphicIcon.Location = New System.Drawing.Point(40, 191)
        Me.ubsSmallGraphicIcon.Name = "ubsSmallGraphicIcon"
        Me.ubsSmallGraphicIcon.selectColor = System.Drawing.SystemColors.HotTrack
        Me.ubsSmallGraphicIcon.Size = New System.Drawing.Size(226, 54)
        Me.ubsSmallGraphicIcon.TabIndex = 14
        Me.ubsSmallGraphicIcon.toolTip = ""
        Me.ubsSmallGraphicIcon.usrAutoToggle = False
        Me.ubsSmallGraphicIcon.usrColor = System.Drawing.SystemColors.Control
        Me.ubsSmallGraphicIcon.usrFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ubsSmallGraphicIcon.usrForeColor = System.Drawing.SystemColors.ControlText
        Me.ubsSmallGraphicIcon.usrFrameMargin = 6
        Me.ubsSmallGraphicIcon.usrImage = CType(resources.GetObject("ubsSmallGraphicIcon.usrImage"), System.Drawing.Image)
        Me.ubsSmallGraphicIcon.usrSelect = False
        Me.ubsSmallGraphicIcon.usrText = ""
        '
        'ubsGraphicIcon
        '
        Me.ubsGraphicIcon.Location = New System.Drawing.Point(40, 99)
        Me.ubsGraphicIcon.Name = "ubsGraphicIcon"
        Me.ubsGraphicIcon.selectColor = System.Drawing.SystemColors.HotTrack
        Me.ubsGraphicIcon.Size = New System.Drawing.Size(338, 75)
        Me.ubsGraphicIcon.TabIndex = 13
        Me.ubsGraphicIcon.toolTip = ""
        Me.ubsGraphicIcon.usrAutoToggle = False
        Me.ubsGraphicIcon.usrColor = System.Drawing.SystemColors.Control
        Me.ubsGraphicIcon.usrFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ubsGraphicIcon.usrForeColor = System.Drawing.SystemColors.ControlText
        Me.ubsGraphicIcon.usrFrameMargin = 6
        Me.ubsGraphicIcon.usrImage = CType(resources.GetObject("ubsGraphicIcon.usrImage"), System.Drawing.Image)
        Me.ubsGraphicIcon.usrSelect = True
        Me.ubsGraphicIcon.usrText = ""
        '
        'frmIncidentReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1030, 554)
        Me.Controls.Add(Me.btnMainCancel)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.tabMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIncidentReport"
        Me.Text = "Options de Champollion 2.0"
        CType(Me.pctWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMain.ResumeLayout(False)
        Me.tabSetLanguage.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabUserSupport.ResumeLayout(False)
        Me.tabUserSupport.PerformLayout()
        Me.tabChooseIcons.ResumeLayout(False)
        Me.tabChooseIcons.PerformLayout()
        CType(Me.pctMenus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctColors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabLicence.ResumeLayout(False)
        Me.tabLicence.PerformLayout()
        Me.pnlInfo.ResumeLayout(False)
        Me.pnlInfo.PerformLayout()
        Me.pnlSending.ResumeLayout(False)
        Me.pnlSending.PerformLayout()
        Me.pnlKeyInput.ResumeLayout(False)
        Me.pnlKeyInput.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
